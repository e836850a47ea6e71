''' <summary>
''' Has no members; inside GarroVan an unqualified JavaScriptSerializer refers to this class.
''' </summary>
Friend Class JavaScriptSerializer
End Class
