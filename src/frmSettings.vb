<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each index starts at -1 rather than 0 because 0 is a valid position at the start of a format
    ''' string. -1 is the only value that can mean the field has no position yet. Cheque number,
    ''' BSB, BSB2 and account number each keep their own index, so moving one field does not reset
    ''' the others.
    ''' </summary>
    Private m_intCheqNoIndexInFormatString As Int32 = -1
    Private m_intBSBIndexInFormatString As Int32 = -1
    Private m_intBSB2IndexInFormatString As Int32 = -1
    Private m_intAccNoIndexInFormatString As Int32 = -1
    ''' <summary>
    ''' This starts False, so any code that tests it treats the form as still loading until the flag
    ''' is set.
    ''' </summary>
    Private m_blnLoadFinished As Boolean = False

    ''' <summary>
    ''' InitializeComponent has to run before anything else touches a control. Until it does, every
    ''' WithEvents field below is Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if disposing the component
        ' container throws.
        Try
            ' When disposing is False, this call comes from the finalizer, and other managed
            ' objects must not be touched. The container can also be Nothing when no component on
            ' the form needed one.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base form is disposed last, after the components it may still reference.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnAddCRLF As Infragistics.Win.Misc.UltraButton
    Friend WithEvents chkMsgSingle As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkETX As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkSTX As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents grpFinalPreSuf As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents radPrefixFinal As System.Windows.Forms.RadioButton
    Friend WithEvents radSuffixFinal As System.Windows.Forms.RadioButton
End Class
