// Stand-in for the Jet engine/ADO, not the real thing: the Recordset that Execute returns, read
// forward only, with its Fields (Name, Value; Null as DBNull).
using System.Collections.Generic;
using System.Data.Common;

namespace ADODB
{
    public class Recordset
    {
        private readonly List<object[]> rows = new List<object[]>();
        private int position;

        internal Recordset(DbDataReader reader)
        {
            var names = new string[reader.FieldCount];
            for (int i = 0; i < names.Length; i++)
                names[i] = reader.GetName(i);
            while (reader.Read())
            {
                var row = new object[names.Length];
                reader.GetValues(row);
                rows.Add(row);
            }
            RecordsAffected = reader.RecordsAffected;
            Fields = new Fields(this, names);
        }

        internal int RecordsAffected { get; private set; }

        public Fields Fields { get; private set; }

        public bool EOF
        {
            get { return position >= rows.Count; }
        }

        public void MoveNext()
        {
            position++;
        }

        public void Close()
        {
            rows.Clear();
        }

        internal object ValueAt(int index)
        {
            return rows[position][index];
        }
    }

    public class Fields
    {
        private readonly Field[] fields;

        internal Fields(Recordset recordset, string[] names)
        {
            fields = new Field[names.Length];
            for (int i = 0; i < names.Length; i++)
                fields[i] = new Field(recordset, i, names[i]);
        }

        public int Count
        {
            get { return fields.Length; }
        }

        public Field this[int Index]
        {
            get { return fields[Index]; }
        }
    }

    public class Field
    {
        private readonly Recordset recordset;
        private readonly int index;

        internal Field(Recordset recordset, int index, string name)
        {
            this.recordset = recordset;
            this.index = index;
            Name = name;
        }

        public string Name { get; private set; }

        public object Value
        {
            get { return recordset.ValueAt(index); }
        }
    }
}
