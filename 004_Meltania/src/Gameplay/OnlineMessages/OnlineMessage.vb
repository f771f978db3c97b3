Imports Meltania.Enums

Namespace Gameplay.OnlineMessages
    ''' <summary>
    ''' Base of every message of the online protocol, the ones on the wire and the internal stand-ins
    ''' alike. Each message tells in which direction it may travel.
    ''' </summary>
    Friend MustInherit Class OnlineMessage

#Region "Methods"
        Protected Sub New()
        End Sub
#End Region

#Region "Read only properties"
        ''' <summary>
        ''' Gets the direction in which this message is sent. The table logics refuse requests that
        ''' arrive from the wrong side.
        ''' </summary>
        Friend MustOverride ReadOnly Property Direction As SendDirection
#End Region
    End Class
End Namespace
