// Stand-in for the Jet engine/ADO, not the real thing: ADODB.Command, for a statement with '?'
// parameters whose values come as the Parameters array of Execute.
using System.Runtime.InteropServices;

namespace ADODB
{
    [ComVisible(true), ProgId("ADODB.Command")]
    public class Command
    {
        public Connection ActiveConnection { get; set; }

        public string CommandText { get; set; }

        public Recordset Execute(ref object RecordsAffected, object Parameters)
        {
            Recordset rs = ActiveConnection.Run(CommandText, (object[])Parameters);
            RecordsAffected = rs.RecordsAffected;
            return rs;
        }
    }
}
