Partial Class DB

End Class
