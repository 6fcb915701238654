Namespace GarrolioDateTimePicker

    ''' <summary>
    ''' 日付入力用のDateTimePicker
    ''' </summary>
    Public Class GarrolioDateTimePicker
        Inherits DateTimePicker

    End Class

End Namespace
