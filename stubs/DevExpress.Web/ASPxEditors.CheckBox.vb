' Stands in for DevExpress.Web.ASPxEditors.ASPxCheckBox and ASPxRadioButton. A check box posts
' its form field (named by its UniqueID) only when checked; a radio button posts its group's
' field (the naming container's UniqueID + "$" + GroupName, or its own UniqueID without a group)
' with its own UniqueID as the value.
Imports DevExpress.Web.ASPxClasses

Namespace DevExpress.Web.ASPxEditors

    Public Class ASPxCheckBox
        Inherits ASPxEdit

        Public Sub New()
            MyBase.New(HtmlTextWriterTag.Span)
        End Sub

        Public Event CheckedChanged As EventHandler

        Public Property Checked As Boolean
            Get
                Return CBool(If(ViewState("Checked"), False))
            End Get
            Set(value As Boolean)
                ViewState("Checked") = value
            End Set
        End Property

        ''' <summary>
        ''' Value here is only the Boolean Checked, and the setter turns any value that is neither
        ''' Nothing nor DBNull into a Boolean with CBool. The DevExpress check box instead maps
        ''' Value through its ValueChecked and ValueUnchecked settings.
        ''' </summary>
        Public Overrides Property Value As Object
            Get
                Return Checked
            End Get
            Set(value As Object)
                Checked = value IsNot Nothing AndAlso Not TypeOf value Is DBNull AndAlso CBool(value)
            End Set
        End Property

        Public Property Text As String
            Get
                Return CStr(If(ViewState("Text"), ""))
            End Get
            Set(value As String)
                ViewState("Text") = value
            End Set
        End Property

        Public Property TextAlign As TextAlign = TextAlign.Right
        Public Property Layout As String = ""

        Protected Overridable ReadOnly Property InputType As String
            Get
                Return "checkbox"
            End Get
        End Property

        Protected Overridable ReadOnly Property InputName As String
            Get
                Return UniqueID
            End Get
        End Property

        Protected Overridable ReadOnly Property InputValue As String
            Get
                Return "on"
            End Get
        End Property

        Protected Overrides Function LoadPostedText(posted As String) As Boolean
            Return False
        End Function

        Protected Overrides Function LoadPostData(postDataKey As String, postCollection As Specialized.NameValueCollection) As Boolean
            If Not IsEnabled OrElse [ReadOnly] Then Return False
            Dim posted As String = postCollection(InputName)
            ' Only checked and unchecked exist here. The DevExpress check box also has a grayed
            ' state (CheckState, AllowGrayed), which this stub never produces.
            Dim now As Boolean = posted IsNot Nothing AndAlso (InputType = "checkbox" OrElse posted = InputValue)
            Dim changed As Boolean = now <> Checked
            Checked = now
            Return changed
        End Function

        Protected Overrides Sub OnValueChanged(e As EventArgs)
            MyBase.OnValueChanged(e)
            RaiseEvent CheckedChanged(Me, e)
        End Sub

        Protected Overrides Sub RenderContents(writer As HtmlTextWriter)
            Dim inputId As String = ClientID & "_I"
            If Text <> "" AndAlso TextAlign = TextAlign.Left Then RenderLabel(writer, inputId)
            writer.AddAttribute(HtmlTextWriterAttribute.Id, inputId)
            writer.AddAttribute(HtmlTextWriterAttribute.Type, InputType)
            writer.AddAttribute(HtmlTextWriterAttribute.Name, InputName)
            writer.AddAttribute(HtmlTextWriterAttribute.Value, InputValue)
            If Checked Then writer.AddAttribute(HtmlTextWriterAttribute.Checked, "checked")
            If Not IsEnabled OrElse [ReadOnly] Then writer.AddAttribute(HtmlTextWriterAttribute.Disabled, "disabled")
            Dim s As String = ChangeScript("CheckedChanged")
            If s <> "" Then writer.AddAttribute(HtmlTextWriterAttribute.Onclick, s)
            writer.RenderBeginTag(HtmlTextWriterTag.Input)
            writer.RenderEndTag()
            If Text <> "" AndAlso TextAlign <> TextAlign.Left Then RenderLabel(writer, inputId)
        End Sub

        Private Sub RenderLabel(writer As HtmlTextWriter, inputId As String)
            writer.AddAttribute(HtmlTextWriterAttribute.For, inputId)
            writer.RenderBeginTag(HtmlTextWriterTag.Label)
            writer.Write(Encode(Text))
            writer.RenderEndTag()
        End Sub

        Protected Overrides Function ClientObjectScript() As String
            ' The client object reads the input element of the check box.
            Return "(function(o){o.input=function(){return document.getElementById(" & JsString(ClientID & "_I") & ");};return o;})(" & MyBase.ClientObjectScript() & ")"
        End Function
    End Class

    Public Class ASPxRadioButton
        Inherits ASPxCheckBox

        Public Property GroupName As String
            Get
                Return CStr(If(ViewState("GroupName"), ""))
            End Get
            Set(value As String)
                ViewState("GroupName") = value
            End Set
        End Property

        Protected Overrides ReadOnly Property InputType As String
            Get
                Return "radio"
            End Get
        End Property

        Protected Overrides ReadOnly Property InputName As String
            Get
                If GroupName = "" Then Return UniqueID
                If NamingContainer Is Nothing OrElse TypeOf NamingContainer Is Page Then Return GroupName
                Return NamingContainer.UniqueID & "$" & GroupName
            End Get
        End Property

        Protected Overrides ReadOnly Property InputValue As String
            Get
                Return UniqueID
            End Get
        End Property
    End Class
End Namespace
