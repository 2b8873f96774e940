' Stand-in helper (no counterpart of its own): the few lines of client script that the obout
' stand-ins of this project share - a client object with Open/Close for a box, and a popup that
' opens from the element it is attached to - and the rendering of a box's content.

Namespace OboutInc

    Friend Module ClientScript

#Region "Scripts"

        ''' <summary>
        ''' Defines window[ObjectName] with Open() and Close(), which show and hide the element.
        ''' </summary>
        Friend Function OpenClose(ByVal ObjectName As String, ByVal ElementId As String) As String
            Return "<script type=""text/javascript"">window['" & ObjectName & "']={" & _
                "Open:function(){document.getElementById('" & ElementId & "').style.display='';}," & _
                "Close:function(){document.getElementById('" & ElementId & "').style.display='none';}};</script>"
        End Function

        ''' <summary>
        ''' Makes the element a popup of AttachId: a click on that element opens it below it (other
        ''' popups close unless they hold it), a click elsewhere closes it. With CloseOnInside a click
        ''' inside the popup closes it too (menus), otherwise it stays open (forms).
        ''' </summary>
        Friend Function Popup(ByVal ElementId As String, ByVal AttachId As String, ByVal CloseOnInside As Boolean) As String
            Dim sScript As String = "<script type=""text/javascript"">(function(){" & _
                "var p=document.getElementById('" & ElementId & "'),a=document.getElementById('" & AttachId & "');" & _
                "if(!p||!a)return;" & _
                "function all(){return document.querySelectorAll('[data-ob-popup]');}" & _
                "a.onclick=function(e){var s=p.style.display=='none',l=all();" & _
                "for(var i=0;i<l.length;i++){if(!l[i].contains(a))l[i].style.display='none';}" & _
                "if(s){var r=a.getBoundingClientRect();p.style.left=(r.left+window.pageXOffset)+'px';" & _
                "p.style.top=(r.bottom+window.pageYOffset)+'px';p.style.display='';}" & _
                "(e||window.event).cancelBubble=true;return false;};"
            If Not CloseOnInside Then
                sScript &= "p.onclick=function(e){(e||window.event).cancelBubble=true;};"
            End If
            sScript &= "document.addEventListener('click',function(){p.style.display='none';});})();</script>"
            Return sScript
        End Function

        ''' <summary>
        ''' The client id of the control named Id beside Owner, or Id itself when there is none.
        ''' </summary>
        Friend Function FindClientId(ByVal Owner As Control, ByVal Id As String) As String
            Dim objControl As Control = Owner.NamingContainer.FindControl(Id)
            If objControl Is Nothing Then
                Return Id
            End If
            Return objControl.ClientID
        End Function

#End Region

#Region "Rendering"

        ''' <summary>
        ''' Renders a box's content without indenting (Mono's multi-line TextBox writes the writer's
        ''' indent into its text), through a writer inside the one given: an update panel in the
        ''' content checks that it renders through that one.
        ''' </summary>
        Friend Sub RenderUnindented(ByVal writer As HtmlTextWriter, ByVal RenderContent As Action(Of HtmlTextWriter))
            Dim intIndent As Integer = writer.Indent
            writer.Indent = 0
            RenderContent(New HtmlTextWriter(writer, ""))
            writer.Indent = intIndent
        End Sub

#End Region

    End Module

End Namespace
