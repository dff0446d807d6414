Public Class Form7
    ' A wait window shown modeless while a blocking call runs; it has only static text, so
    ' Show and Refresh paint it completely.
End Class
