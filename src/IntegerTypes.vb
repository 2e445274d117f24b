Imports System.Runtime.InteropServices
''' <summary>
''' Overlays a Long with its bytes, so Byte0 to Byte5 read the first six bytes of Long0 in the
''' order that they lie in memory.
''' </summary>
<StructLayout(LayoutKind.Explicit)> _
Public Structure IntegerTypes
    <FieldOffset(0)> Public Long0 As Long
    <FieldOffset(0)> Public Byte0 As Byte
    <FieldOffset(1)> Public Byte1 As Byte
    <FieldOffset(2)> Public Byte2 As Byte
    <FieldOffset(3)> Public Byte3 As Byte
    <FieldOffset(4)> Public Byte4 As Byte
    <FieldOffset(5)> Public Byte5 As Byte
End Structure
