Partial Module CodeAlg
    #Region "Форма 10"

    #End Region

    #Region "Форма 20"

    #End Region

    #Region "Полезные объекты"

    #End Region

End Module
