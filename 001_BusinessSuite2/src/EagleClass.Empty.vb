Partial Public Class EagleClass


End Class
