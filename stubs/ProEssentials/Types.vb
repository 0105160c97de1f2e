' Stand-in for the Gigasoft ProEssentials charting control: a plain replacement written for this project.
' Hot-spot data, event arguments, the flat data setter (Api) and the indexed stores behind the
' property bags.
Imports Gigasoft.ProEssentials.Enums

Namespace Gigasoft.ProEssentials.Structs

    ''' <summary>What GetHotSpot found: Type, then Data1/Data2 (subset and point, or table row and column).</summary>
    Public Structure HotSpotData
        Public [Type] As HotSpotType
        Public Data1 As Integer
        Public Data2 As Integer
    End Structure

End Namespace

Namespace Gigasoft.ProEssentials.EventArg

    ''' <summary>MenuIndex is the custom item; SubmenuIndex is 1-based over its "|" fields, 0 without sub-items.</summary>
    Public Class CustomMenuEventArgs
        Inherits EventArgs
        Public ReadOnly Property MenuIndex As Integer
        Public ReadOnly Property SubmenuIndex As Integer
        Public Sub New(menuIndex As Integer, submenuIndex As Integer)
            Me.MenuIndex = menuIndex
            Me.SubmenuIndex = submenuIndex
        End Sub
    End Class

    Public Class TAMovedEventArgs
        Inherits EventArgs
    End Class

End Namespace

Namespace Gigasoft.ProEssentials

    Public NotInheritable Class Api
        ''' <summary>
        ''' Writes nCellCount values into the flat X (2135) or Y (2140) store of the control that hObject
        ''' names, from flat cell nStartingCell on (cell = subset * Points + point).
        ''' </summary>
        Public Shared Sub PEvsetEx(hObject As IntPtr, nProperty As Integer, nStartingCell As Integer, nCellCount As Integer, lpData As Single(), lpMemSetValue As Integer)
            Dim g = Pesgo.Lookup(hObject)
            If g Is Nothing OrElse lpData Is Nothing Then Return
            Dim store = If(nProperty = 2135, g.PeData.xs, If(nProperty = 2140, g.PeData.ys, Nothing))
            If store Is Nothing Then Return
            For k = 0 To Math.Min(nCellCount, lpData.Length) - 1
                PeDataItems.Put(store, nStartingCell + k, lpData(k))
            Next
        End Sub
    End Class

    ''' <summary>An indexed store that grows on demand; unset indexes give the default value.</summary>
    Public Class PeList(Of T)
        Private ReadOnly d As New Dictionary(Of Integer, T)
        Private ReadOnly dflt As T
        Public Sub New(Optional dflt As T = Nothing)
            Me.dflt = dflt
        End Sub
        Default Public Property Item(i As Integer) As T
            Get
                Dim v As T
                Return If(d.TryGetValue(i, v), v, dflt)
            End Get
            Set(value As T)
                d(i) = value
            End Set
        End Property
        Friend Function Has(i As Integer) As Boolean
            Return d.ContainsKey(i)
        End Function
        Friend Function Keys() As List(Of Integer)
            Return d.Keys.OrderBy(Function(k) k).ToList()
        End Function
    End Class

    ''' <summary>A two-index store (row, column or subset, point) that grows on demand.</summary>
    Public Class PeTable(Of T)
        Private ReadOnly d As New Dictionary(Of (Integer, Integer), T)
        Private ReadOnly dflt As T
        Public Sub New(Optional dflt As T = Nothing)
            Me.dflt = dflt
        End Sub
        Default Public Property Item(r As Integer, c As Integer) As T
            Get
                Dim v As T
                Return If(d.TryGetValue((r, c), v), v, dflt)
            End Get
            Set(value As T)
                d((r, c)) = value
            End Set
        End Property
        Friend Function Has(r As Integer, c As Integer) As Boolean
            Return d.ContainsKey((r, c))
        End Function
    End Class

End Namespace
