Friend NotInheritable Class Settings

End Class
