Partial Class frmFamilyInfo
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtCauseOfEvent2 As System.Windows.Forms.TextBox
    Friend WithEvents txtCauseOfEvent1 As System.Windows.Forms.TextBox
    Friend WithEvents cboMarriage1 As MTGCComboBox
    Friend WithEvents cboMarriage2 As MTGCComboBox

    Friend WithEvents pnlAddress As System.Windows.Forms.Panel
    Friend WithEvents XpCaptionPane2 As SteepValley.Windows.Forms.XPCaptionPane
    Friend WithEvents pnlAddressEntry As System.Windows.Forms.Panel
    Friend WithEvents lnkAddressMgmt As System.Windows.Forms.LinkLabel
    Friend WithEvents txtFamilyEventID1 As System.Windows.Forms.TextBox
    Friend WithEvents txtFamilyEventID2 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lnkManageMasterSource As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkLoadMultimediaFile As System.Windows.Forms.LinkLabel
    Friend WithEvents lblCause As System.Windows.Forms.Label
    Friend WithEvents lblPlace As System.Windows.Forms.Label
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents lblEvent As System.Windows.Forms.Label
    Friend WithEvents lnkInd_DeleteNote As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkInd_EditNote As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkInd_AddNote As System.Windows.Forms.LinkLabel
    Friend WithEvents lstNote As GlacialComponents.Controls.GlacialList
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lnkShowEvent As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkInd_ShowEvents As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkInd_ShowSource As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkInd_ShowMultimedia As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkInd_ShowNote As System.Windows.Forms.LinkLabel

End Class
