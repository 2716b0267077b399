' Tracks one overall progress percentage shared across threads and builds per-file weight tables
' that tell callers how much each processing phase should add to it. clsValidateWeight splits a
' file's share between a single-thread part (clsSingleWeight) and a multi-thread part
' (clsMultiWeight), and each part rescales its phase weights to fit the budget it receives. Weight
' keeps a TS value and a KN value that is nonzero only when enabled, and the Boolean indexer
' chooses between them. gsbInitializeProgress resets the counter and clears FileWeights before a
' new run.
Imports System.Threading

Public Class clsProgress
    Private Shared ProgressPercentage As Double = 0.0
    Private Shared ProgressLock As New ReaderWriterLockSlim

    Public Shared FileWeights As New Dictionary(Of String, clsValidateWeight)

    Public Class clsValidateWeight
        Private SingleThread As Weight
        Private MultiThread As Weight

        Public SingleWeight As clsSingleWeight
        Public MultiWeight As clsMultiWeight

        Public Sub New(fileWeight As Double, enableKN As Boolean)
            SingleThread = New Weight(44, True)                    ' 1876
            ' The multi-thread share shrinks as the core count grows, with cores clamped to 1
            ' through 16; for example, 4 cores give 56 × (0.25 + 0.75 / 4) = 24.5, and 1 core
            ' keeps 56.
            MultiThread = New Weight(56 * (0.25 + 0.75 / Math.Max(1, Math.Min(16, Environment.ProcessorCount))))      ' 1876
            ' MultiThread is built without the KN flag, so its KN value is 0 and base reduces to
            ' the single-thread value when enableKN is True.
            Dim base As Double = SingleThread(enableKN) + MultiThread(enableKN)
            ' Without KN and with 4 cores, base is 68.5; a fileWeight of 1 scales the parts to
            ' 64.23 and 35.77, which sum to fileWeight × 100.
            SingleThread.AdjustWeight(fileWeight * 100 / base)
            MultiThread.AdjustWeight(fileWeight * 100 / base)

            SingleWeight = New clsSingleWeight(SingleThread(False), enableKN)
            MultiWeight = New clsMultiWeight(MultiThread(False), enableKN)
        End Sub
    End Class

    Public Class clsSingleWeight
        Public ReadCSV As Weight
        Public ValidateRecord As Weight
        Public MakeGroupData As Weight
        Public ValidateCode As Weight
        Public ValidateRelation As Weight
        Public PrintZero As Weight
        Public CountInfo As Weight

        Public Sub New(baseWeight As Double, enableKN As Boolean)
            ReadCSV = New Weight(2.1, True)                'br.ReadLine()と各種Conversionで約2秒(1%)

            ValidateRecord = New Weight(35.6)            ' record.gfnValidateRecordで66秒(35.6%)

            MakeGroupData = New Weight(3.2)              ' ｸﾞﾙｰﾌﾟﾃﾞｰﾀの作成に6秒(3.2%)

            ValidateCode = New Weight(0.4)               ' ↑のうち0.7秒(0.4%)はｸﾞﾙｰﾌﾟ内のｿｰﾄと入力ｺｰﾄﾞｻﾞｲﾆｭｱﾙ
            ValidateRelation = New Weight(0.1)          ' 関連チェック 0.1秒 0.1%

            PrintZero = New Weight(0.1)                 ' 0件AllOK 0.1秒 0.1%

            CountInfo = New Weight(2.5, True)              ' 件数情報出力 0.1秒 2.5%

            ' Reflection sums every public field, so each public field of this class must be a
            ' Weight or the CType cast throws. Without KN the total is 2.1 + 35.6 + 3.2 + 0.4 +
            ' 0.1 + 0.1 + 2.5 = 44.
            Dim total As Double = GetType(clsSingleWeight).GetFields.Sum(Function(f) CType(f.GetValue(Me), Weight)(enableKN))
            For Each f As Reflection.FieldInfo In GetType(clsSingleWeight).GetFields
                ' Scales each phase so that the selected weights add up to baseWeight.
                CType(f.GetValue(Me), Weight).AdjustWeight(baseWeight / total)
            Next
        End Sub
    End Class
    Public Class clsMultiWeight
        Public GyomuCheck As Weight

        Public Sub New(baseWeight As Double, enableKN As Boolean)

            GyomuCheck = New Weight(56)                 ' 業務ﾁｪｯｸは28スレッドで72秒を1スレッドに換算 56%

            ' With the single field, GyomuCheck ends up equal to baseWeight when KN is off.
            Dim total As Double = GetType(clsMultiWeight).GetFields.Sum(Function(f) CType(f.GetValue(Me), Weight)(enableKN))
            For Each f As Reflection.FieldInfo In GetType(clsMultiWeight).GetFields
                CType(f.GetValue(Me), Weight).AdjustWeight(baseWeight / total)
            Next
        End Sub
    End Class
    Public Class Weight
        Private _weightTS As Double = 0
        Private _weightKN As Double = 0

        ''' <summary>
        ''' True selects the KN weight, and False selects the TS weight.
        ''' </summary>
        Default Public ReadOnly Property Item(enableKN As Boolean) As Double
            Get
                If enableKN Then
                    Return _weightKN
                Else
                    Return _weightTS
                End If
            End Get
        End Property

        ''' <summary>重み（エラーチェックのみ）</summary>
        Public ReadOnly Property Weight As Double
            Get
                Return _weightTS
            End Get
        End Property

        Public Sub AdjustWeight(rate As Double)
            ' Both values are scaled together so their ratio survives the rescaling.
            _weightTS *= rate
            _weightKN *= rate
        End Sub
        Public Sub New(weight As Double, Optional enableKN As Boolean = False)
            _weightTS = weight
            If enableKN Then
                ' The KN value stays 0 unless enabled, so phases without the flag add nothing to
                ' KN totals.
                _weightKN = weight
            End If
        End Sub


    End Class

    Public Shared Sub gsbIncrementProgress(incrementPercentage As Double)
        ' The write lock keeps increments from several worker threads from overwriting one
        ' another.
        ProgressLock.EnterWriteLock()
        Try
            ProgressPercentage += incrementPercentage
        Finally
            ProgressLock.ExitWriteLock()
        End Try
    End Sub

    Public Shared Sub gsbInitializeProgress()
        ProgressLock.EnterWriteLock()
        Try
            ProgressPercentage = 0.0
        Finally
            ProgressLock.ExitWriteLock()
        End Try
        FileWeights.Clear()
    End Sub

    Public Shared Function gsbGetCurrentProgress() As Double
        ' The read lock lets many readers poll at the same time while blocking only during writes.
        ProgressLock.EnterReadLock()
        Try
            Return ProgressPercentage
        Finally
            ProgressLock.ExitReadLock()
        End Try
    End Function

End Class
