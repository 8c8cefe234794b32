' Replacement for the maker's game library, which can't be had: written from its callers.

Namespace Radical.Simpsons.HitAndRun

    Public Module Game

        ' The game's global addresses and object offsets. They could not be checked against the
        ' game here; stubs/Simpsons/Simpsons.c lays out its stand-in at the same places.
        Public Const GameFlowAddress As UInteger = &H6C9014UI
        Public Const GameFlowContextOffset As UInteger = &HCUI
        Public Const GameplayContext As UInteger = 5
        Public Const CharacterManagerAddress As UInteger = &H6C8584UI
        Public Const CharacterManagerPlayerOffset As UInteger = &H190UI
        Public Const CharacterCarOffset As UInteger = &H15CUI
        Public Const GameplayManagerAddress As UInteger = &H6C87F0UI
        Public Const GameModeCarOffset As UInteger = &H1A0UI

        ''' <summary>
        ''' The running game's memory. Throws when the game is not running.
        ''' </summary>
        Public Function GetGameMemory() As Memory
            Dim Processes() As Process = Process.GetProcessesByName("Simpsons")
            If Processes.Length = 0 Then Throw New Exception("The game is not running.")
            Return New Memory(Processes(0))
        End Function

        ''' <summary>
        ''' Throws while the game is not in play, such as at its menus.
        ''' </summary>
        Public Sub CheckInGame(Memory As Memory)
            If Memory.ReadUInt32(Memory.ReadUInt32(GameFlowAddress) + GameFlowContextOffset) <> GameplayContext Then
                Throw New Exception("The game is not in play.")
            End If
        End Sub

    End Module

    ''' <summary>
    ''' Reads and writes the memory of the game's 32-bit process through /proc/(pid)/mem.
    ''' </summary>
    Public Class Memory

        Public Process As Process

        Public Sub New(Process As Process)
            Me.Process = Process
        End Sub

        Private Sub Access(Address As UInteger, Buffer() As Byte, Write As Boolean)
            Using Stream As New FileStream("/proc/" & Process.Id & "/mem", FileMode.Open, If(Write, FileAccess.Write, FileAccess.Read))
                Stream.Seek(Address, SeekOrigin.Begin)
                If Write Then
                    Stream.Write(Buffer, 0, Buffer.Length)
                ElseIf Stream.Read(Buffer, 0, Buffer.Length) <> Buffer.Length Then
                    Throw New IOException("The game's memory could not be read.")
                End If
            End Using
        End Sub

        Public Function ReadUInt32(Address As UInteger) As UInteger
            Dim Buffer(3) As Byte
            Access(Address, Buffer, False)
            Return BitConverter.ToUInt32(Buffer, 0)
        End Function

        Public Sub WriteSingle(Address As UInteger, Value As Single)
            Access(Address, BitConverter.GetBytes(Value), True)
        End Sub

        Public ReadOnly Property CharacterManager As UInteger
            Get
                Return ReadUInt32(CharacterManagerAddress)
            End Get
        End Property

        Public Function Player(CharacterManager As UInteger) As UInteger
            Return ReadUInt32(CharacterManager + CharacterManagerPlayerOffset)
        End Function

        Public Function CharacterCar(Character As UInteger) As UInteger
            Return ReadUInt32(Character + CharacterCarOffset)
        End Function

        Public Function CharacterInCar(Character As UInteger) As Boolean
            Return CharacterCar(Character) <> 0
        End Function

        Public ReadOnly Property CurrentGameMode As UInteger
            Get
                Return ReadUInt32(GameplayManagerAddress)
            End Get
        End Property

        Public Function GameModeCar(GameMode As UInteger) As UInteger
            Return ReadUInt32(GameMode + GameModeCarOffset)
        End Function

    End Class

End Namespace
