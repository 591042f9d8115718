' Defines a Windows Forms dialog that lays out a tab control with pages of check boxes, text
' boxes, radio buttons, labels and a grid, plus OK and Cancel buttons. Alongside the controls, the
' form keeps its own state: a URL string, a dbPacket created with each form instance, a
' credentials string, an availability flag starting as True, a Device reference and a second
' string. The constructor builds the controls through InitializeComponent before anything else
' runs. Dispose releases the component container and then the form itself.
Imports System.Web.Services.Protocols
Imports UCClient
Imports UCClient.UCConnection
Imports UCClient.Base.Functions
Imports UCClient.UCConst
Imports System.Web

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmFeatures
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every control is declared WithEvents so handlers written with Handles clauses attach
    ''' automatically once the field is assigned; Friend scope lets other code in the same assembly
    ''' reach the controls directly.
    ''' </summary>
    Friend WithEvents OK As System.Windows.Forms.Button
    Friend WithEvents Cancel As System.Windows.Forms.Button
    Friend WithEvents txtForwardUnavail As System.Windows.Forms.TextBox
    Friend WithEvents Tabs As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents chkForwardNoAns As System.Windows.Forms.CheckBox
    Friend WithEvents txtForwardNoAns As System.Windows.Forms.TextBox
    Friend WithEvents chkForwardBusy As System.Windows.Forms.CheckBox
    Friend WithEvents txtForwardBusy As System.Windows.Forms.TextBox
    Friend WithEvents chkForwardAll As System.Windows.Forms.CheckBox
    Friend WithEvents txtForwardAll As System.Windows.Forms.TextBox
    Friend WithEvents chkForwardUnavail As System.Windows.Forms.CheckBox
    Friend WithEvents chkRemote As System.Windows.Forms.CheckBox
    Friend WithEvents txtRemote As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents chkDnd As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents chkHideTel As System.Windows.Forms.CheckBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents chkAnywhereAll As System.Windows.Forms.CheckBox
    Friend WithEvents lAnywhereAll As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents grdAnywhere As System.Windows.Forms.DataGridView
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents lAvailableIn As System.Windows.Forms.Label
    Friend WithEvents radInNoans2 As System.Windows.Forms.RadioButton
    Friend WithEvents radInNoans1 As System.Windows.Forms.RadioButton
    Friend WithEvents radInBusy2 As System.Windows.Forms.RadioButton
    Friend WithEvents radInBusy1 As System.Windows.Forms.RadioButton
    Friend WithEvents txtInAlso As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtInBusyForward As System.Windows.Forms.TextBox
    Friend WithEvents txtInNoansForward As System.Windows.Forms.TextBox
    Friend WithEvents txtOutForward As System.Windows.Forms.TextBox
    Friend WithEvents radOut2 As System.Windows.Forms.RadioButton

    ''' <summary>
    ''' These fields are private to the form, and each form instance gets its own dbPacket because
    ''' of the New in its declaration.
    ''' </summary>
    Dim m_url As String
    Dim m_services As New dbPacket
    Dim m_creds As String = ""
    Dim m_Availablility As Boolean = True

    ''' <summary>
    ''' Unlike the neighbouring state fields, this one is Friend, so other code in the assembly can
    ''' read or assign the device; it starts as Nothing until something sets it.
    ''' </summary>
    Friend m_Device As Device = Nothing
    Dim m_DelLoc As String = ""

    ''' <summary>
    ''' InitializeComponent must come first, because the WithEvents fields above stay Nothing until
    ''' it creates the controls, so any setup added after it can rely on them existing.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base class still releases the form even if disposing the
        ' component container throws.
        Try
            ' The container is only disposed on an explicit Dispose call (disposing is True) and
            ' only if it was ever created, so a finalizer pass never touches other managed
            ' objects.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base Form.Dispose then tears down the window and its child controls.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
