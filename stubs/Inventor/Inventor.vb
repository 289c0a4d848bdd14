' Stand-in for Autodesk Inventor, a CAD system that is not rebuilt here. It holds only the
' members that AutoViewer calls. A drawing is a plain text file: one line per sheet
' (name, width, height) followed by one line per view of that sheet (name, centre X, centre Y,
' width, height, scale-from-base), fields separated by commas. A file ending .idw is a drawing.

''' <summary>
''' Stands in for attaching to the running Inventor through COM. It binds before
''' Microsoft.VisualBasic's GetObject, so AutoViewer's call reaches it unchanged.
''' </summary>
Public Module Running_Inventor

    Private Running_App As Inventor.Application

    ''' <summary>
    ''' Returns the one running Application, opened on the drawing that INVENTOR_DRAWING names
    ''' (empty: no document open). Unset, it throws as the run-time does with no Inventor running.
    ''' </summary>
    Public Function GetObject(Optional PathName As String = Nothing, Optional [Class] As String = Nothing) As Object

        Dim Drawing As String = Environment.GetEnvironmentVariable("INVENTOR_DRAWING")
        If [Class] <> "Inventor.Application" Or Drawing Is Nothing Then
            Throw New Exception("Cannot create ActiveX component.")
        End If
        If Running_App Is Nothing Then
            Running_App = New Inventor.Application
            If Drawing <> "" Then
                Running_App.ActiveDocument = New Inventor.Document(Drawing)
            End If
        End If
        Return Running_App

    End Function

End Module

Namespace Inventor

    Public Enum DocumentTypeEnum
        kPartDocumentObject = 12290
        kDrawingDocumentObject = 12292
    End Enum

    Public Class Application
        Public Property ActiveDocument As Document
    End Class

    Public Class Document

        Public ReadOnly Property FullFileName As String
        Public ReadOnly Property Sheets As New Sheets

        Public Sub New(FileName As String)

            FullFileName = System.IO.Path.GetFullPath(FileName)
            Dim oSheet As Sheet = Nothing
            For Each Line As String In System.IO.File.ReadAllLines(FullFileName)
                Dim Fields() As String = Line.Split(","c).Select(Function(f) f.Trim()).ToArray()
                If Fields.Length = 3 Then
                    oSheet = New Sheet With {.Name = Fields(0), .Width = Val(Fields(1)), .Height = Val(Fields(2))}
                    Sheets.List.Add(oSheet)
                ElseIf Fields.Length = 6 Then
                    oSheet.DrawingViews.List.Add(New DrawingView With {
                        .Name = Fields(0), .Position = New Point2d With {.X = Val(Fields(1)), .Y = Val(Fields(2))},
                        .Width = Val(Fields(3)), .Height = Val(Fields(4)), .ScaleFromBase = CBool(Fields(5))})
                End If
            Next

        End Sub

        Public ReadOnly Property DocumentType As DocumentTypeEnum
            Get
                If FullFileName.EndsWith(".idw", StringComparison.OrdinalIgnoreCase) Then
                    Return DocumentTypeEnum.kDrawingDocumentObject
                End If
                Return DocumentTypeEnum.kPartDocumentObject
            End Get
        End Property

    End Class

    ''' <summary>
    ''' A 1-based collection, as Inventor's are.
    ''' </summary>
    Public Class Items(Of T)
        Implements IEnumerable

        Friend ReadOnly List As New List(Of T)

        Default Public ReadOnly Property Item(Index As Integer) As T
            Get
                Return List(Index - 1)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.GetEnumerator()
        End Function

    End Class

    Public Class Sheets
        Inherits Items(Of Sheet)
    End Class

    Public Class DrawingViews
        Inherits Items(Of DrawingView)
    End Class

    Public Class Sheet
        Public Property Name As String
        Public Property Width As Double
        Public Property Height As Double
        Public ReadOnly Property DrawingViews As New DrawingViews
    End Class

    Public Class Point2d
        Public Property X As Double
        Public Property Y As Double
    End Class

    Public Class DrawingView

        Public Property Name As String
        Public Property Position As Point2d
        Public Property Width As Double
        Public Property Height As Double
        Public Property ScaleFromBase As Boolean
        Private View_Scale As Double = 1

        ''' <summary>
        ''' Setting the scale resizes the view by the same factor.
        ''' </summary>
        Public Property Scale As Double
            Get
                Return View_Scale
            End Get
            Set(value As Double)
                Width = Width * value / View_Scale
                Height = Height * value / View_Scale
                View_Scale = value
            End Set
        End Property

    End Class

End Namespace
