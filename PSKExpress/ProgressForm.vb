Partial Public Class ProgressForm
End Class
