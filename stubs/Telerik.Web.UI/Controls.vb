' Stands in for Telerik UI for ASP.NET AJAX, which no registry here serves: only the members the
' pages use, as plain ASP.NET controls.
Namespace Telerik.Web.UI

    ' Renders its children, so <%= %> blocks may sit inside it.
    Public Class RadCodeBlock
        Inherits Control
    End Class

    Public Class RadScriptManager
        Inherits ScriptManager
    End Class

    ' Renders nothing.
    Public Class RadAjaxManager
        Inherits Control
    End Class

    Public Class RadAjaxPanel
        Inherits Panel
    End Class

    ' A text box holding a short date in Culture.
    Public Class RadDatePicker
        Inherits TextBox

        Protected Overridable ReadOnly Property Format As String
            Get
                Return "d"
            End Get
        End Property

        Public Property Culture As CultureInfo
            Get
                Return New CultureInfo(CStr(If(ViewState("Culture"), CultureInfo.CurrentCulture.Name)))
            End Get
            Set(value As CultureInfo)
                Dim shown As Date? = SelectedDate
                ViewState("Culture") = value.Name
                SelectedDate = shown
            End Set
        End Property

        Public Property SelectedDate As Date?
            Get
                If Text = "" Then Return Nothing
                Return Date.Parse(Text, Culture)
            End Get
            Set(value As Date?)
                Text = If(value.HasValue, value.Value.ToString(Format, Culture), "")
            End Set
        End Property

        Public Sub Clear()
            Text = ""
        End Sub
    End Class

    ' The same with a short time.
    Public Class RadTimePicker
        Inherits RadDatePicker

        Protected Overrides ReadOnly Property Format As String
            Get
                Return "t"
            End Get
        End Property
    End Class

End Namespace
