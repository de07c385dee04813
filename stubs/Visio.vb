' Stand-in for Microsoft Visio, a host program that is not rebuilt here. It is not Visio: it holds
' drawings in its own plain XML (see README.md), has only the members that Form1 calls, and writes
' to standard output, a line each, what Visio would show on screen.
Imports System.Runtime.InteropServices
Imports System.Xml.Linq

Namespace Microsoft.Office.Interop.Visio

    Public Enum VisSelectArgs
        visSelect = 2
        visSubSelect = 3
    End Enum

    ''' <summary>Count, Item(i) counted from 1 and For Each over a list, for the collections below.</summary>
    Public MustInherit Class VisCollection(Of T)
        Implements IEnumerable
        Friend ReadOnly List As New List(Of T)
        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(index As Integer) As T
            Get
                Return List(index - 1)
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.GetEnumerator()
        End Function
    End Class

    <ProgId("Visio.Application")>
    Public Class Application
        Friend Quitted As Boolean
        Public ReadOnly Property Documents As New Documents
        Public ReadOnly Property ActiveWindow As New Window
        Public ReadOnly Property ActiveDocument As Document
            Get
                ' ActiveDocument is always the first entry of Documents, whichever was opened or
                ' used last, and Nothing when none is open; in Visio it is the document of the
                ' active window.
                Return If(Documents.Count = 0, Nothing, Documents(1))
            End Get
        End Property
        Public ReadOnly Property ActivePage As Page
            Get
                ' ActivePage is always page 1 of that document here, while Visio gives the page
                ' shown in the active window.
                Return ActiveDocument.Pages(1)
            End Get
        End Property
        Public Sub Quit()
            Documents.List.Clear()
            Quitted = True
        End Sub
    End Class

    <ProgId("Visio.InvisibleApp")>
    Public Class InvisibleApp
        Inherits Application
    End Class

    Public Class Documents
        Inherits VisCollection(Of Document)
        Public Function OpenEx(fileName As String, flags As Short) As Document
            Dim doc As New Document(Me, fileName)
            List.Add(doc)
            Return doc
        End Function
    End Class

    Public Class Document
        Private ReadOnly Owner As Documents
        Private ReadOnly FullName As String
        Private ReadOnly Xml As XDocument
        Public ReadOnly Property Pages As New Pages
        Public Property Saved As Boolean = True
        Friend Sub New(owner As Documents, fileName As String)
            Me.Owner = owner
            FullName = IO.Path.GetFullPath(fileName)
            Xml = XDocument.Load(FullName)
            For Each pg In Xml.Root.Elements("Page")
                Pages.List.Add(New Page(Me, pg))
            Next
        End Sub
        Public ReadOnly Property Name As String
            Get
                Return IO.Path.GetFileName(FullName)
            End Get
        End Property
        ''' <summary>1 for a drawing, 2 for a stencil (.vss, .vssx).</summary>
        Public ReadOnly Property Type As Short
            Get
                ' Only 1 or 2 come back here: a template (.vst, .vstx), for which Visio gives 3,
                ' counts as a drawing.
                Return If(IO.Path.GetExtension(FullName).ToLower().StartsWith(".vss"), 2S, 1S)
            End Get
        End Property
        Public Sub Save()
            SaveAsEx(FullName, 0)
        End Sub
        Public Sub SaveAsEx(fileName As String, flags As Short)
            Xml.Save(fileName)
            Saved = True
            Console.WriteLine("Save: " & fileName)
        End Sub
        Public Sub Close()
            Owner.List.Remove(Me)
        End Sub
    End Class

    Public Class Pages
        Inherits VisCollection(Of Page)
    End Class

    Public Class Page
        Friend ReadOnly Document As Document
        Public ReadOnly Property Name As String
        Public ReadOnly Property Background As Boolean
        ''' <summary>
        ''' Type stays 1 even for a page read with Background='1'; in Visio a background page has
        ''' Type 2.
        ''' </summary>
        Public ReadOnly Property Type As Short = 1
        Public ReadOnly Property Shapes As New Shapes
        Friend ReadOnly Layers As New Dictionary(Of String, Layer)
        Friend Sub New(doc As Document, xml As XElement)
            Document = doc
            Name = xml.@Name
            Background = xml.@Background = "1"
            For Each lay In xml.Elements("Layer")
                Layers(lay.@Name) = New Layer With {.Name = lay.@Name, .Visible = lay.@Visible <> "0"}
            Next
            For Each sh In xml.Elements("Shape")
                Shapes.List.Add(New Shape(Me, Me, sh))
            Next
        End Sub
    End Class

    Public Class Shapes
        Inherits VisCollection(Of Shape)
    End Class

    Public Class Selection
        Inherits VisCollection(Of Shape)
    End Class

    Public Class Shape
        Private ReadOnly Xml As XElement
        Private ReadOnly Layers As New List(Of Layer)
        ''' <summary>The group shape that holds this one, else its page.</summary>
        Public ReadOnly Property Parent As Object
        Public ReadOnly Property ContainingPage As Page
        Public ReadOnly Property Shapes As New Shapes
        Public ReadOnly Property Characters As Characters
        Friend Sub New(parent As Object, page As Page, xml As XElement)
            Me.Parent = parent
            ContainingPage = page
            Me.Xml = xml
            Characters = New Characters(Me)
            For Each layerName In If(xml.@Layers, "").Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)
                Layers.Add(page.Layers(layerName))
            Next
            For Each sh In xml.Elements("Shape")
                Shapes.List.Add(New Shape(Me, page, sh))
            Next
        End Sub
        Public ReadOnly Property Name As String
            Get
                Return Xml.@Name
            End Get
        End Property
        ''' <summary>2 for a group (a shape that holds shapes), else 3.</summary>
        Public ReadOnly Property Type As Short
            Get
                Return If(Shapes.Count > 0, 2S, 3S)
            End Get
        End Property
        Public ReadOnly Property Document As Document
            Get
                Return ContainingPage.Document
            End Get
        End Property
        Public ReadOnly Property LayerCount As Short
            Get
                Return CShort(Layers.Count)
            End Get
        End Property
        Public ReadOnly Property Layer(index As Short) As Layer
            Get
                Return Layers(index - 1)
            End Get
        End Property
        Friend Property Text As String
            Get
                Return If(Xml.@Text, "")
            End Get
            Set(value As String)
                If value = Text Then Exit Property
                Console.WriteLine("Text: " & Path & ": """ & Text & """ -> """ & value & """")
                Xml.@Text = value
                Document.Saved = False
            End Set
        End Property
        Friend ReadOnly Property Path As String
            Get
                Return Document.Name & " / " & ContainingPage.Name & " / " & Name
            End Get
        End Property
    End Class

    Public Class Characters
        Private ReadOnly Shape As Shape
        Friend Sub New(shape As Shape)
            Me.Shape = shape
        End Sub
        Public Property Text As String
            Get
                Return Shape.Text
            End Get
            Set(value As String)
                Shape.Text = value
            End Set
        End Property
    End Class

    Public Class Layer
        Public Property Name As String
        Friend Visible As Boolean
        ''' <summary>Only cell 4, the layer's visibility, is kept, whatever the index: its Result is 1 when visible, else 0.</summary>
        Public ReadOnly Property CellsC(index As Short) As Cell
            Get
                Return New Cell With {.Value = If(Visible, 1, 0)}
            End Get
        End Property
    End Class

    Public Class Cell
        Friend Value As Double
        Public ReadOnly Property Result(units As Object) As Double
            Get
                ' Result ignores units and gives the stored number, where Visio converts it to the
                ' units asked for.
                Return Value
            End Get
        End Property
    End Class

    Public Class Window
        Private ReadOnly Selected As New List(Of Shape)
        ''' <summary>A new Selection of the shapes selected now, which a later DeselectAll leaves as it is.</summary>
        Public ReadOnly Property Selection As Selection
            Get
                Dim sel As New Selection
                sel.List.AddRange(Selected)
                Return sel
            End Get
        End Property
        Public Sub [Select](sheet As Shape, flags As VisSelectArgs)
            Selected.Add(sheet)
            Console.WriteLine("Select (" & flags.ToString() & "): " & sheet.Path)
        End Sub
        Public Sub DeselectAll()
            Selected.Clear()
            Console.WriteLine("DeselectAll")
        End Sub
    End Class

End Namespace
