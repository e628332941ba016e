Public Class CustomMessage
    ' Yes and No close the dialog through their DialogResult; the caller reads frm.DialogResult.
End Class
