''' <summary>
''' One entry of a segment's L list: L holds from dXStart to dXEnd (-1 while the end is open).
''' </summary>
Friend Class clsLentries
    Friend dXStart As Double
    Friend dXEnd As Double
    Friend dL As Double
End Class
