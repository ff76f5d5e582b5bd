''' <summary>
''' Exposes a label's text and a progress bar's minimum, maximum and current value as public
''' properties, so callers can report progress without touching the controls; each property reads
''' and writes its control directly and keeps no state of its own.
''' </summary>
Public Class fBar

    Public Property LabelAv() As String
        Get
            Return Me.lAvanza.Text
        End Get
        Set(ByVal Value As String)
            Me.lAvanza.Text = Value
        End Set
    End Property

    Public Property ProgressMin() As Integer
        Get
            Return Me.pbAvanza.Minimum
        End Get
        Set(ByVal Value As Integer)
            Me.pbAvanza.Minimum = Value
        End Set
    End Property

    Public Property ProgressMax() As Integer
        Get
            Return Me.pbAvanza.Maximum
        End Get
        Set(ByVal Value As Integer)
            Me.pbAvanza.Maximum = Value
        End Set
    End Property
    ''' <summary>
    ''' Set ProgressMin and ProgressMax before this, because a progress bar checks each new value
    ''' against its current range.
    ''' </summary>
    Public Property ProgressValue() As Integer
        Get
            Return Me.pbAvanza.Value
        End Get
        Set(ByVal Value As Integer)
            Me.pbAvanza.Value = Value
        End Set
    End Property
End Class
