' Replacement for the maker's DalnoZo library, which can't be had: written from its callers.

''' <summary>
''' The Windows shell's drag image helper, as its COM interface. Only the members that are called.
''' </summary>
<ComImport, Guid("4657278B-411B-11D2-839A-00C04FD918D0"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)>
Public Interface IDropTargetHelper

    Sub DragEnter(WindowHandle As IntPtr, DataObject As ComTypes.IDataObject, ByRef Point As Point, Effect As DragDropEffects)

    Sub DragLeave()

    Sub DragOver(ByRef Point As Point, Effect As DragDropEffects)

    Sub Drop(DataObject As ComTypes.IDataObject, ByRef Point As Point, Effect As DragDropEffects)

End Interface

''' <summary>
''' A plain stand-in for the shell's CLSID_DragDropHelper, which only draws the drag image. There
''' is no COM here, so this class draws nothing.
''' </summary>
Public Class DragDropHelper
    Implements IDropTargetHelper

    Public Sub DragEnter(WindowHandle As IntPtr, DataObject As ComTypes.IDataObject, ByRef Point As Point, Effect As DragDropEffects) Implements IDropTargetHelper.DragEnter
    End Sub

    Public Sub DragLeave() Implements IDropTargetHelper.DragLeave
    End Sub

    Public Sub DragOver(ByRef Point As Point, Effect As DragDropEffects) Implements IDropTargetHelper.DragOver
    End Sub

    Public Sub Drop(DataObject As ComTypes.IDataObject, ByRef Point As Point, Effect As DragDropEffects) Implements IDropTargetHelper.Drop
    End Sub

End Class
