' Presents the map document's settings as properties for a property grid, grouped under the "Map
' Properties" category. The class holds no state of its own: each getter reads a member of Form1
' or its map controls, and each setter writes back to it. Every setter then calls pbMap.Invalidate
' so the map is redrawn with the new value. Several settings can therefore be edited here or
' elsewhere on the form without being copied.
Imports System.ComponentModel

<System.ComponentModel.DefaultProperty("SaveOnClose")> _
Public Class MapSettings

    <CategoryAttribute("Map Properties"), _
        DefaultValueAttribute("")> _
    Public Property Title() As String
        Get
            ' Title maps to strNewDocName rather than a separate title field, so renaming the map
            ' here changes the document name the form holds.
            Return Form1.strNewDocName
        End Get
        Set(ByVal Value As String)
            Form1.strNewDocName = Value
            Form1.pbMap.Invalidate()
        End Set
    End Property

    <CategoryAttribute("Map Properties"), _
DefaultValueAttribute("")> _
    Public Property Description() As String
        Get
            Return Form1.strMapDescr
        End Get
        Set(ByVal Value As String)
            Form1.strMapDescr = Value
            Form1.pbMap.Invalidate()
        End Set
    End Property

    <CategoryAttribute("Map Properties"), _
    DefaultValueAttribute("")> _
    Public Property Author() As String
        Get
            Return Form1.strMapAuthor
        End Get
        Set(ByVal Value As String)
            Form1.strMapAuthor = Value
            Form1.pbMap.Invalidate()
        End Set
    End Property

    <CategoryAttribute("Map Properties"), _
   DefaultValueAttribute("")> _
    Public Property Company() As String
        Get
            Return Form1.strMapCompany
        End Get
        Set(ByVal Value As String)
            Form1.strMapCompany = Value
            Form1.pbMap.Invalidate()
        End Set
    End Property

    <CategoryAttribute("Map Properties"), _
  Browsable(True)> _
    Public Property Size() As System.Drawing.Size
        Get
            ' The getter reports the picture box size, while the setter resizes panMap too. For
            ' example, assigning 800x600 sets both controls to 800x600, keeping the panel the same
            ' size as the map.
            Return Form1.pbMap.Size
        End Get
        Set(ByVal Value As System.Drawing.Size)
            Form1.panMap.Size = Value
            Form1.pbMap.Size = Value
            Form1.pbMap.Invalidate()
        End Set
    End Property

    <CategoryAttribute("Map Properties"), _
DefaultValueAttribute("")> _
    Public ReadOnly Property Version() As String
        Get
            ' Version has no setter, so a property grid shows it as read-only.
            Return Form1.strMapVer
        End Get
    End Property

    <CategoryAttribute("Map Properties"), _
    Browsable(True)> _
    Public Property BackgroundImage() As System.Drawing.Image
        Get
            Return Form1.pbMap.BackgroundImage
        End Get
        Set(ByVal Value As System.Drawing.Image)
            Form1.pbMap.BackgroundImage = Value
            Form1.pbMap.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' A property grid compares ShowLinkers against True to decide whether to show it as changed
    ''' and what Reset restores.
    ''' </summary>
    <CategoryAttribute("Map Properties"), _
DefaultValueAttribute(True)> _
    Public Property ShowLinkers() As Boolean
        Get
            Return Form1.showLinkers
        End Get
        Set(ByVal Value As Boolean)
            Form1.showLinkers = Value
            Form1.pbMap.Invalidate()
        End Set
    End Property

    <CategoryAttribute("Map Properties"), _
    Browsable(True)> _
    Public Property Background() As System.Drawing.Color
        Get
            Return Form1.pbMap.BackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            Form1.pbMap.BackColor = Value
            Form1.pbMap.Invalidate()
        End Set
    End Property

    <CategoryAttribute("Map Properties"), _
Browsable(True)> _
    Public Property MapFont() As System.Drawing.Font
        Get
            Return Form1.fntMapTitle
        End Get
        Set(ByVal Value As System.Drawing.Font)
            Form1.fntMapTitle = Value
            Form1.pbMap.Invalidate()
        End Set
    End Property
End Class
