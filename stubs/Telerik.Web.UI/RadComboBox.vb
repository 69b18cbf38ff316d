' Stands in for the Telerik UI library: the combo box renders as a <select>. Before an AutoPostBack it
' calls the client function named by OnClientSelectedIndexChanging, which may cancel the postback.

Namespace Telerik.Web.UI

    ''' <summary>
    ''' Carries no data, where Telerik's arguments give the new and old Text and Value.
    ''' </summary>
    Public Class RadComboBoxSelectedIndexChangedEventArgs
        Inherits EventArgs
    End Class

    Public Class RadComboBoxItem
        Inherits WebControl

        Public Property Text As String = ""
        Public Property Value As String = ""
        ''' <summary>
        ''' Held only: items render as bare options, where Telerik shows this image beside the
        ''' item's text.
        ''' </summary>
        Public Property ImageUrl As String
    End Class

    Public Class RadComboBoxItemCollection
        Inherits Collection(Of RadComboBoxItem)
    End Class

    Public Class RadComboBox
        Inherits WebControl
        Implements IPostBackDataHandler

        Public Event SelectedIndexChanged(sender As Object, e As RadComboBoxSelectedIndexChangedEventArgs)

        Public Property Skin As String
        Public Property AutoPostBack As Boolean
        Public Property OnClientSelectedIndexChanging As String
        Public ReadOnly Property Items As New RadComboBoxItemCollection()

        ''' <summary>-1 when no item is selected; the browser then shows the first item.</summary>
        Private Property SelectedIndex As Integer
            Get
                Return If(ViewState("SelectedIndex") Is Nothing, -1, CInt(ViewState("SelectedIndex")))
            End Get
            Set(value As Integer)
                ViewState("SelectedIndex") = value
            End Set
        End Property

        Public Property SelectedValue As String
            Get
                Return If(SelectedIndex < 0, "", Items(SelectedIndex).Value)
            End Get
            Set(value As String)
                SelectedIndex = -1
                For i = 0 To Items.Count - 1
                    If Items(i).Value = value Then
                        SelectedIndex = i
                        Exit For
                    End If
                Next
            End Set
        End Property

        Protected Overrides ReadOnly Property TagKey As HtmlTextWriterTag
            Get
                Return HtmlTextWriterTag.Select
            End Get
        End Property

        Protected Overrides Sub AddAttributesToRender(writer As HtmlTextWriter)
            writer.AddAttribute(HtmlTextWriterAttribute.Name, UniqueID)
            If AutoPostBack Then
                Dim postBack As String = Page.ClientScript.GetPostBackEventReference(Me, "")
                If Not String.IsNullOrEmpty(OnClientSelectedIndexChanging) Then
                    ' The client handler gets the select element as its sender and an argument
                    ' offering only get_item (with get_value and get_text) and set_cancel, a small
                    ' part of Telerik's client API.
                    postBack = "var o=this.options[this.selectedIndex],c=false;" & OnClientSelectedIndexChanging &
                        "(this,{get_item:function(){return {get_value:function(){return o.value},get_text:function(){return o.text}}}," &
                        "set_cancel:function(v){c=v}});if(!c)" & postBack
                End If
                writer.AddAttribute(HtmlTextWriterAttribute.Onchange, postBack)
            End If
            MyBase.AddAttributesToRender(writer)
        End Sub

        Protected Overrides Sub RenderContents(writer As HtmlTextWriter)
            For i = 0 To Items.Count - 1
                writer.AddAttribute(HtmlTextWriterAttribute.Value, Items(i).Value)
                If i = SelectedIndex Then writer.AddAttribute(HtmlTextWriterAttribute.Selected, "selected")
                writer.RenderBeginTag(HtmlTextWriterTag.Option)
                writer.WriteEncodedText(Items(i).Text)
                writer.RenderEndTag()
            Next
        End Sub

        Public Function LoadPostData(postDataKey As String, postCollection As NameValueCollection) As Boolean Implements IPostBackDataHandler.LoadPostData
            Dim posted As String = postCollection(postDataKey)
            If posted Is Nothing OrElse posted = SelectedValue Then Return False
            SelectedValue = posted
            Return True
        End Function

        Public Sub RaisePostDataChangedEvent() Implements IPostBackDataHandler.RaisePostDataChangedEvent
            RaiseEvent SelectedIndexChanged(Me, New RadComboBoxSelectedIndexChangedEventArgs())
        End Sub

    End Class

End Namespace
