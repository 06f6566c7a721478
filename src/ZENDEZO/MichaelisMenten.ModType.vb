Namespace ZENDEZO
Partial Public NotInheritable Class MichaelisMenten

    ''' <summary>
    ''' The model kinds this procedure sets in FPT.ModelType. Other is the model number that
    ''' InitializeGroupModel and ModelSetup set up as the Michaelis-Menten equation (8).
    ''' </summary>
    Private Enum ModType
        Other = 8
    End Enum

End Class
End Namespace
