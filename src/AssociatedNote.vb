Imports Melralin.Solutions.swfrmStandard

Public Class AssociatedNote

	Inherits Global.Melralin.Solutions.swfrmStandard.swfrmStandard

#Region " Windows Form Designer generated code "

	Public Sub New(ByVal psDescription As String)
		MyBase.New()
		
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		
		txtDescription.Text = psDescription

		' Setting Text to Nothing also reads back as empty, so a missing note and a blank note
		' both show this placeholder.
		If txtDescription.Text = "" Then
			txtDescription.Text = "No Known Associated Notes."
		End If
	 
		'Add any initialization after the InitializeComponent() call

	End Sub

#End Region

End Class
