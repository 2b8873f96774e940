' Stand-in for the obout ASP tree view (obout_ASPTreeView_2_NET.Tree): builds a tree of nodes whose
' text is HTML given by the page (e.g. a checkbox and a label) and returns it from HTML() as nested
' lists, each node with children having a +/- switch that shows or hides them. The node HTML is
' written as given, so inputs in it post back with the form. It also defines the client functions the
' node HTML calls: ob_t2c(checkbox) checks or clears every checkbox under that node.
' FolderIcons is the folder of the root icon (shown when ShowIcons); FolderScript, FolderStyle and
' SelectedEnable are kept only: the plain rendering needs no script or style files.

Imports System.Collections

Namespace obout_ASPTreeView_2_NET

    Public Class Tree

        Private objRoot As TreeNode
        Private objNodes As New Hashtable

#Region "Properties"

        Public FolderIcons As String = ""
        Public FolderScript As String = ""
        Public FolderStyle As String = ""
        Public SelectedEnable As Boolean = True
        Public ShowIcons As Boolean = True
        Public Width As String = ""
        Public Height As String = ""

#End Region

#Region "Nodes"

        ''' <summary>
        ''' A node: its HTML, whether it starts expanded, its icon and its children.
        ''' </summary>
        Private Class TreeNode
            Public Html As String
            Public Expanded As Boolean
            Public Icon As String = ""
            Public Children As New ArrayList
        End Class

        ''' <summary>
        ''' Sets the root node; its id is "root".
        ''' </summary>
        Public Sub AddRootNode(ByVal Html As String, ByVal Expanded As Boolean, ByVal Icon As String)
            objRoot = New TreeNode
            objRoot.Html = Html
            objRoot.Expanded = Expanded
            objRoot.Icon = Icon
            objNodes("root") = objRoot
        End Sub

        ''' <summary>
        ''' Adds a node under the node last added with the id ParentId; a later node with the same
        ''' id takes that id over.
        ''' </summary>
        Public Sub Add(ByVal ParentId As String, ByVal Id As String, ByVal Html As String, Optional ByVal Expanded As Boolean = True)
            Dim objNode As New TreeNode
            objNode.Html = Html
            objNode.Expanded = Expanded
            CType(objNodes(ParentId), TreeNode).Children.Add(objNode)
            objNodes(Id) = objNode
        End Sub

#End Region

#Region "Rendering"

        Public Function HTML() As String
            Dim objText As New Text.StringBuilder
            objText.Append("<div class=""ob_tree"" style=""overflow:auto;")
            If Width <> "" Then
                objText.Append("width:" & Width & ";")
            End If
            If Height <> "" Then
                objText.Append("height:" & Height & ";")
            End If
            objText.Append(""">")
            If objRoot IsNot Nothing Then
                objText.Append("<ul style=""list-style:none;padding-left:0;margin:0"">")
                AppendNode(objText, objRoot)
                objText.Append("</ul>")
            End If
            objText.Append("</div>")
            objText.Append("<script type=""text/javascript"">" & _
                "function ob_t2c(c){var n=c.parentNode;while(n&&n.tagName!='LI')n=n.parentNode;if(!n)return;" & _
                "var l=n.getElementsByTagName('input');for(var i=0;i<l.length;i++){if(l[i].type=='checkbox')l[i].checked=c.checked;}}" & _
                "function ob_t2t(s){var u=s.parentNode.getElementsByTagName('ul')[0];if(!u)return;" & _
                "var h=(u.style.display=='none');u.style.display=h?'':'none';s.innerHTML=h?'-':'+';}" & _
                "</script>")
            Return objText.ToString()
        End Function

        Private Sub AppendNode(ByVal objText As Text.StringBuilder, ByVal objNode As TreeNode)
            objText.Append("<li>")
            If objNode.Children.Count > 0 Then
                objText.Append("<span style=""cursor:pointer;font-family:monospace"" onclick=""ob_t2t(this)"">" & IIf(objNode.Expanded, "-", "+") & "</span> ")
            Else
                objText.Append("<span style=""font-family:monospace"">&nbsp;</span> ")
            End If
            If ShowIcons AndAlso objNode.Icon <> "" Then
                objText.Append("<img src=""" & FolderIcons & "/" & objNode.Icon & """ alt="""" /> ")
            End If
            objText.Append(objNode.Html)
            If objNode.Children.Count > 0 Then
                objText.Append("<ul style=""list-style:none;padding-left:20px;margin:0")
                If Not objNode.Expanded Then
                    objText.Append(";display:none")
                End If
                objText.Append(""">")
                For Each objChild As TreeNode In objNode.Children
                    AppendNode(objText, objChild)
                Next
                objText.Append("</ul>")
            End If
            objText.Append("</li>")
        End Sub

#End Region

    End Class

End Namespace
