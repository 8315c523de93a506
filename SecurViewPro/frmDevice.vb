' Holds the constructor, the disposal logic and the private state of a Windows Forms device form
' whose controls are built by InitializeComponent when an instance is created.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDevice
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes the base Form's disposal run even if disposing the component container
        ' throws.
        Try
            ' The container is released only on an explicit dispose, not during finalization, and
            ' only if one was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private DeviceMode As String
    Private WaitSec As Integer
    Private Brightness As Integer
    Private Contrast As Integer
    Private ColorLevel As Integer

    Private MotionOCX As Video
    Private retModelName As String

    ''' <summary>
    ''' The Declare binds to the OnGetCGI export of CGIServer.dll on first call; in VB.NET the Long
    ''' parameter is 64-bit.
    ''' </summary>
    Private Declare Function OnGetCGI Lib "CGIServer.dll" Alias "OnGetCGI" (ByVal strIP As String, ByVal strPort As Integer, ByVal strID As String, ByVal strPwd As String, ByVal cstrUrl As String, ByVal nBufferSize As Integer, ByVal str As Long) As Integer

    ''' <summary>
    ''' These arrays are declared without bounds, so each stays Nothing until code assigns it.
    ''' </summary>
    Private dev_di() As String
    Private dev_Fr_max() As Integer
    Private dev_Fr_auto() As Integer
    Private dev_def1() As Integer
    Private dev_def2() As Integer
    Private dev_def3() As Integer

    ''' <summary>
    ''' These five flags start at zero for each new form instance.
    ''' </summary>
    Private ViewOCX_Flag1 As Integer = 0
    Private ViewOCX_Flag2 As Integer = 0
    Private ViewOCX_Flag3 As Integer = 0
    Private ViewOCX_Flag4 As Integer = 0
    Private ViewOCX_Flag5 As Integer = 0

    Private sch_sqno() As Integer

    Private nStreamMode As Integer

    Private m_nH264 As Integer
    Private m_nMPEG4 As Integer
    Private m_nMJPEG As Integer

    Private nMotionDetect As Integer
    Private nTriggerIn As Integer
    Private nTriggerOut As Integer

    Private dev_BrandName() As String
    Private dev_BrandNo() As String

End Class
