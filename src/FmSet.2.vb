' Declares one part of a Windows Forms form class and holds only its control fields: check boxes,
' buttons, text boxes, labels and a group box. Every field is declared WithEvents, so any handler
' written with a Handles clause for one of these fields is attached automatically when a control
' is assigned to it. These fields must be assigned before use.
Partial Friend Class FmSet

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each field starts as Nothing, so reading a property or subscribing before the control is
    ''' assigned raises a NullReferenceException. Assigning a different control to a WithEvents
    ''' field moves its Handles-bound handlers from the old control to the new one. Because the
    ''' fields are Public, any code holding a reference to the form can read or replace them.
    ''' </summary>
    Public WithEvents CBReview As System.Windows.Forms.CheckBox
    Public WithEvents CBEmail As System.Windows.Forms.CheckBox
    Public WithEvents PBLogos As System.Windows.Forms.Button
    Public WithEvents CBHideToolbar As System.Windows.Forms.CheckBox
    Public WithEvents CBSmartSearch As System.Windows.Forms.CheckBox
    Public WithEvents PBLeftRight As System.Windows.Forms.Button
    Public WithEvents CBMetric As System.Windows.Forms.CheckBox
    Public WithEvents Label23 As System.Windows.Forms.Label
    Public WithEvents EnFacilityInfo As System.Windows.Forms.TextBox
    Public WithEvents CBActual As System.Windows.Forms.CheckBox
    Public WithEvents CBPDF As System.Windows.Forms.CheckBox
    Public WithEvents CBTimeout As System.Windows.Forms.CheckBox
    Public WithEvents CBPassword As System.Windows.Forms.CheckBox
    Public WithEvents Label24 As System.Windows.Forms.Label
    Public WithEvents PBEditUser As System.Windows.Forms.Button
    Public WithEvents PBAddUser As System.Windows.Forms.Button
    Public WithEvents Label27 As System.Windows.Forms.Label
    Public WithEvents Label26 As System.Windows.Forms.Label
    Public WithEvents Label25 As System.Windows.Forms.Label
    Public WithEvents EnBackupDirectory As System.Windows.Forms.TextBox
    Public WithEvents CBCheckUpdate As System.Windows.Forms.CheckBox
    Public WithEvents EnCBottom As System.Windows.Forms.TextBox
    Public WithEvents Label32 As System.Windows.Forms.Label
    Public WithEvents EnCTop As System.Windows.Forms.TextBox
    Public WithEvents Label33 As System.Windows.Forms.Label
    Public WithEvents EnCRight As System.Windows.Forms.TextBox
    Public WithEvents Label34 As System.Windows.Forms.Label
    Public WithEvents EnCLeft As System.Windows.Forms.TextBox
    Public WithEvents Label35 As System.Windows.Forms.Label
    Public WithEvents EnBottom As System.Windows.Forms.TextBox
    Public WithEvents Label31 As System.Windows.Forms.Label
    Public WithEvents EnTop As System.Windows.Forms.TextBox
    Public WithEvents Label30 As System.Windows.Forms.Label
    Public WithEvents EnRight As System.Windows.Forms.TextBox
    Public WithEvents Label29 As System.Windows.Forms.Label
    Public WithEvents EnLeft As System.Windows.Forms.TextBox
    Public WithEvents Label28 As System.Windows.Forms.Label
    Public WithEvents Label36 As System.Windows.Forms.Label
    Public WithEvents CBSignature As System.Windows.Forms.CheckBox
    Public WithEvents PBRestoreDefaults As System.Windows.Forms.Button
    Public WithEvents GEmail As System.Windows.Forms.GroupBox
End Class
