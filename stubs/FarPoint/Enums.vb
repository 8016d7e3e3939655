' Stand-in for the enumerations of FarPoint Spread (FarPoint.Win.Spread, .Model, .CellType) with the
' values S001 names. A value S001 never names (the sheet's defaults) is 0 and unnamed.

Namespace FarPoint.Win.Spread

    Public Enum CellHorizontalAlignment
        General
        Left
        Center
        Right
    End Enum

    Public Enum CellVerticalAlignment
        General
        Center
        Bottom
    End Enum

    Public Enum GridLineType
        Flat
        None
    End Enum

    Public Enum GridLines
        Both
    End Enum

    Public Enum HeaderAutoText
        Blank
    End Enum

    Public Enum NonEmptyItemFlag
        Data = 1
    End Enum

    ''' <summary>0: cells are edited; ReadOnly: nothing is edited; SingleSelect: one whole row is selected, nothing edited.</summary>
    Public Enum OperationMode
        [ReadOnly] = 1
        SingleSelect = 2
    End Enum

    Public Enum ScrollBarPolicy
        AsNeeded
        Never
    End Enum

    Public Enum ScrollBarTrackPolicy
        Vertical = 1
    End Enum

    <System.Flags>
    Public Enum SelectionBlockOptions
        Cells = 1
    End Enum

End Namespace

Namespace FarPoint.Win.Spread.Model

    Public Enum ReferenceStyle
        A1
        R1C1
    End Enum

    ''' <summary>0: several blocks may be selected; Single: one.</summary>
    Public Enum SelectionPolicy
        [Single] = 1
    End Enum

    ''' <summary>0: cells are selected; Row: whole rows.</summary>
    Public Enum SelectionUnit
        Row = 1
    End Enum

End Namespace

Namespace FarPoint.Win.Spread.CellType

    ''' <summary>0: any character may be typed; Numeric: digits only.</summary>
    Public Enum CharacterSet
        Numeric = 1
    End Enum

End Namespace
