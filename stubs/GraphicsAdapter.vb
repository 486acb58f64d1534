' Stand-in for SharpDX.Toolkit.Graphics.GraphicsAdapter, which no package serves. There is no
' DirectX and no graphics card here, so the cards come from the text file that the environment
' variable GRAPHICS_ADAPTERS names, one card a line, fields separated by "|":
' description|dedicated video memory|dedicated system memory|shared system memory (in bytes)|
' highest feature level (a FeatureLevel name)|default format (a Format name)
' The first line is the default card. With no variable there are no cards.
Imports SharpDX.Direct3D
Imports SharpDX.DXGI

Namespace SharpDX.Toolkit.Graphics

    Public Class GraphicsAdapter

        Private ReadOnly highestLevel As FeatureLevel

        Public ReadOnly Property Description As AdapterDescription
        Public ReadOnly Property DefaultFormat As Format
        Public ReadOnly Property IsDefaultAdapter As Boolean

        ''' <summary>Reads the cards file anew each time.</summary>
        Public Shared ReadOnly Property Adapters As GraphicsAdapter()
            Get
                Dim path As String = Environment.GetEnvironmentVariable("GRAPHICS_ADAPTERS")
                If String.IsNullOrEmpty(path) Then Return New GraphicsAdapter() {}
                Dim lines = System.IO.File.ReadAllLines(path).Where(Function(line) line.Trim() <> "")
                Return lines.Select(Function(line, index) New GraphicsAdapter(line.Split("|"c), index = 0)).ToArray()
            End Get
        End Property

        Private Sub New(ByVal fields As String(), ByVal isDefault As Boolean)
            _Description.Description = fields(0)
            _Description.DedicatedVideoMemory = Long.Parse(fields(1))
            _Description.DedicatedSystemMemory = Long.Parse(fields(2))
            _Description.SharedSystemMemory = Long.Parse(fields(3))
            highestLevel = [Enum].Parse(GetType(FeatureLevel), fields(4).Trim())
            _DefaultFormat = [Enum].Parse(GetType(Format), fields(5).Trim())
            _IsDefaultAdapter = isDefault
        End Sub

        Public Function IsProfileSupported(ByVal level As FeatureLevel) As Boolean
            Return level <= highestLevel
        End Function

    End Class

End Namespace
