Option Strict On
Option Explicit On

Partial Public Class testgoogleapi
End Class
