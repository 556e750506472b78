Partial Class AboutBox
End Class
