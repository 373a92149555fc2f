' Asks the user for an upstream block or stream name and looks it up in the active document's
' flowsheet, leaving the found object in Block. The OK handler copies the text into sBlockName
' before running the lookups, which read it. The caller reads sBlockName, Block and bCancel after
' the dialog closes. ControlContext must be set before OK is pressed.
Imports VBUtils_class

Public Class formUpstreamBlockName
	'==================================================
	'   Dialog for specifying the name of the upstream block
	'   to be used for initialization. 
	'   
	Public sBlockName as String	'Output parameter
	Public ControlContext As Object
	Public Block As Object = Nothing
	Public  bCancel As Boolean	'Output parameter
	Dim ExitFromOK As Boolean = False

	Private Sub CmdCancel_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdCancel.Click
		bCancel = True
		Close()
	End Sub

	Private Sub form_close(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.FormClosed
		' FormClosed runs on every close, including Cancel and a successful OK, so ExitFromOK is
		' what stops a valid OK from being reported as cancelled.
		If Not ExitFromOK Then bCancel = True
		Close()
	End Sub
	Private Sub cmdOK_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdOK.Click
		Dim bFlag As Boolean = False
		sBlockName = txtname.text
		Dim GetBlock As New ComOper(AddressOf GetBLK)
		Dim GetStream As New ComOper(AddressOf GetSTR)
		Dim GetResolve As New ComOper(AddressOf GetRES)
        If sBlockName <> "" Then
            ' AndAlso runs each lookup only after the previous one fails: blocks, then streams,
            ' then Resolve. If no block named B1 exists but a stream B1 does, Block ends up
            ' holding the stream.
            If (Not TryComOper(GetBlock, 16389) AndAlso Not TryComOper(GetStream, 16389) AndAlso Not TryComOper(GetResolve, 16389)) Then
                ADMsgBox("Specified path is invalid.", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, Nothing)
                txtname.text = ""
                Exit Sub
            Else
                bFlag = True
                ExitFromOK = True
                Close()
            End If
        End If
		' The successful path also reaches here, so bFlag keeps the message to the empty-name
		' case.
		If Not bFlag Then
            ADMsgBox("Please specify a block or stream name", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, Nothing)
            txtname.text = ""
        End If
		Exit Sub
    End Sub
	Private Sub formUpstreamBlockName_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
		bCancel = False
		cmdOK.Enabled = False
	End Sub
	Private Sub txtname_TextChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtName.TextChanged
		If txtname.text <> "" Then
			cmdOK.Enabled = True
		Else
			cmdOK.Enabled = False
		End If
	End Sub
	Private Sub TxtName_KeyDown(ByVal eventSender As Object, ByVal eventArgs As KeyEventArgs) Handles txtName.KeyDown
		If eventArgs.KeyCode = Keys.Return Then
			If txtname.text = "" Then Exit Sub
			' Enter reuses the OK handler, while empty text is ignored, matching the disabled OK
			' button.
			Call cmdOK_Click(cmdOK, New System.EventArgs())
		End If
    End Sub
    Private Sub GetBLK()
		Block =  ControlContext.activedocument.Flowsheet.Blocks(sBlockName)
	End Sub
	Private Sub GetSTR()
		Block =  ControlContext.activedocument.Flowsheet.Streams(sBlockName)
	End Sub
	Private Sub GetRES()
		Block =  ControlContext.activedocument.Flowsheet.Resolve(sBlockName)
	End Sub
End Class
