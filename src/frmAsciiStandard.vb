''' <summary>
''' The standard ASCII table, codes 0 to 127: each code beside its character, and the control codes
''' by their usual names, since every marker that the settings take is a character code.
''' </summary>
Public Class frmAsciiStandard
    Inherits System.Windows.Forms.Form

    Private Shared ReadOnly m_strControlNames As String() = ("NUL SOH STX ETX EOT ENQ ACK BEL BS TAB LF VT FF CR SO SI " & _
        "DLE DC1 DC2 DC3 DC4 NAK SYN ETB CAN EM SUB ESC FS GS RS US SPACE").Split(" "c)

    Friend WithEvents lvwTable As System.Windows.Forms.ListView
    Friend WithEvents btnClose As System.Windows.Forms.Button

    Public Sub New()
        Me.New(0, "Standard ASCII Table")
    End Sub

    Protected Sub New(ByVal intFirstCode As Integer, ByVal strTitle As String)
        InitializeComponent()
        Me.Text = strTitle
        For intCode As Integer = intFirstCode To intFirstCode + 127
            lvwTable.Items.Add(New System.Windows.Forms.ListViewItem(New String() {intCode.ToString, CharacterName(intCode)}))
        Next
    End Sub

    Private Sub InitializeComponent()
        Me.lvwTable = New System.Windows.Forms.ListView
        Me.btnClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.lvwTable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwTable.FullRowSelect = True
        Me.lvwTable.View = System.Windows.Forms.View.Details
        Me.lvwTable.Columns.Add("Code", 80)
        Me.lvwTable.Columns.Add("Character", 120)
        Me.btnClose.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnClose.Text = "Close"
        Me.ClientSize = New System.Drawing.Size(240, 480)
        Me.Controls.Add(Me.lvwTable)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
    End Sub

    Private Shared Function CharacterName(ByVal intCode As Integer) As String
        If intCode < m_strControlNames.Length Then Return m_strControlNames(intCode)
        If intCode = 127 Then Return "DEL"
        Return Chr(intCode)
    End Function

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
