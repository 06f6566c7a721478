Namespace My

    Partial Friend Module MyProject

        Partial Friend NotInheritable Class MyForms

            ''' <summary>The data window that AppHost hands out as the active one.</summary>
            Public ReadOnly Property GetActiveForm As Global.ZENDEZO.GrdFrm
                Get
                    Return Global.Reporting.AppHost.Forms.GetActiveForm()
                End Get
            End Property

            ''' <summary>The procedure window.</summary>
            Public ReadOnly Property PanelForm As Global.ZENDEZO.PanelFrm
                Get
                    Return PanelFrm
                End Get
            End Property

        End Class

    End Module

End Namespace
