' Loads rows from a tariff master database through typed table adapters and keeps them in
' per-instance dictionaries, each guarded by its own reader-writer lock. A generic base class owns
' the lookups keyed by service kind code and month. A middle class adds lookups keyed by the full
' service code, and the Seikyu branch adds a per-facility-division grouping built on the
' service-code lookup. The outer class holds one shared instance per table, builds the connection
' string at type initialization, and exposes shared entry points. Each entry point consults an
' optional mock delegate first and reaches the cache only when that delegate is Nothing.
Imports TorneLix.TS.dstTanisuhyoMaster
Imports TorneLix.TS.dstTanisuhyoMasterTableAdapters

''' <summary>
''' The nested classes below hold all the per-table state. The shared members of this outer class
''' keep one instance of each and route every public call to it, so the caches are shared by every
''' caller in the process for as long as the type is loaded.
''' </summary>
Public Class clsTanisuhyoMaster
    ''' <summary>
    ''' Dictionary key for the service-code caches, pairing a full service code with a month. It has
    ''' value equality, so two keys built separately from the same strings find the same cache
    ''' entry.
    ''' </summary>
    Public Class clsResultKeyByServiceCode
        Implements IEquatable(Of clsResultKeyByServiceCode)

        Public Property strServiceCode() As String
        ''' <summary>
        ''' Holds either a yyyyMM month or the TEKIYOU_YM_KEY_NONE sentinel, which the undated
        ''' existence check uses so that it can share a dictionary with the dated lookups.
        ''' </summary>
        Public Property strTekiyoYM() As String

        Public Sub New(strServiceCode As String, strTekiyoYM As String)
            Me.strServiceCode = strServiceCode
            Me.strTekiyoYM = strTekiyoYM
        End Sub

        ''' <summary>
        ''' Dictionary(Of TKey) uses this typed overload through EqualityComparer.Default, because
        ''' the class implements IEquatable. Both fields are compared with the shared String.Equals,
        ''' which is ordinal and case-sensitive and treats two Nothing values as equal. For example,
        ''' ("AB1234", "202404") equals a separately built key with the same two strings.
        ''' </summary>
        Public Overloads Function Equals(other As clsResultKeyByServiceCode) As Boolean Implements IEquatable(Of clsResultKeyByServiceCode).Equals
            Return String.Equals(strServiceCode, other.strServiceCode) AndAlso
                String.Equals(strTekiyoYM, other.strTekiyoYM)
        End Function

        ''' <summary>
        ''' Requires the exact same runtime type, so an instance of a derived type never equals a
        ''' base instance even when the fields match. Once that holds, it defers to the typed
        ''' overload.
        ''' </summary>
        Public Overrides Function Equals(other As Object) As Boolean
            If other Is Nothing OrElse Me.[GetType]() IsNot other.[GetType]() Then
                Return False
            End If
            Dim otherResult As clsResultKeyByServiceCode = DirectCast(other, clsResultKeyByServiceCode)
            Return Equals(otherResult)
        End Function

        ''' <summary>
        ''' Combines the two string hash codes with XOR. Any field folded into this hash must also
        ''' be compared in Equals, or keys that Equals treats as equal could hash differently and be
        ''' missed by the dictionary.
        ''' </summary>
        Public Overrides Function GetHashCode() As Integer
            Return strServiceCode.GetHashCode Xor strTekiyoYM.GetHashCode
        End Function
    End Class

    ''' <summary>
    ''' Key for the kind-code caches. The extra queryKey field lets one kind code and month hold a
    ''' separate cached result for each query variant.
    ''' </summary>
    Public Class clsResultKeyByServiceShuruiCode
        Implements IEquatable(Of clsResultKeyByServiceShuruiCode)

        Public Property strServiceShuruiCode() As String
        Public Property strTekiyoYM() As String
        ''' <summary>
        ''' Holds QUERY_KEY_NONE for default lookups and for every existence check. The filter
        ''' delegate passed to the record lookup is not part of the key.
        ''' </summary>
        Public Property queryKey() As String

        Public Sub New(strServiceShuruiCode As String, strTekiyoYM As String, queryKey As String)
            Me.strServiceShuruiCode = strServiceShuruiCode
            Me.strTekiyoYM = strTekiyoYM
            Me.queryKey = queryKey
        End Sub

        ''' <summary>
        ''' All three strings must match ordinally. A lookup that differs only in queryKey is a
        ''' different cache entry.
        ''' </summary>
        Public Overloads Function Equals(other As clsResultKeyByServiceShuruiCode) As Boolean Implements IEquatable(Of clsResultKeyByServiceShuruiCode).Equals
            Return String.Equals(strServiceShuruiCode, other.strServiceShuruiCode) AndAlso
                String.Equals(strTekiyoYM, other.strTekiyoYM) AndAlso
                String.Equals(queryKey, other.queryKey)
        End Function

        Public Overrides Function Equals(other As Object) As Boolean
            If other Is Nothing OrElse Me.[GetType]() IsNot other.[GetType]() Then
                Return False
            End If
            Dim otherResult As clsResultKeyByServiceShuruiCode = DirectCast(other, clsResultKeyByServiceShuruiCode)
            Return Equals(otherResult)
        End Function

        Public Overrides Function GetHashCode() As Integer
            ' Uses the same XOR scheme as the two-field key, now over three fields, so it stays
            ' consistent with the three-field Equals above.
            Return strServiceShuruiCode.GetHashCode Xor strTekiyoYM.GetHashCode Xor queryKey.GetHashCode
        End Function
    End Class

    ''' <summary>
    ''' Generic base shared by all six table wrappers. It fixes the caching, locking and date-range
    ''' logic, and leaves the database access to the abstract hooks. TRow is the typed DataRow of
    ''' the subclass's table.
    ''' </summary>
    Public MustInherit Class clsTanisuhyoMasterBase(Of TRow)
        ''' <summary>
        ''' Maps (kind code, month, query key) to the list produced after the caller's filter has
        ''' run. Every write in this class happens under the matching lock. Stored lists are handed
        ''' out by reference, so a caller that mutates a returned list changes what later callers
        ''' receive.
        ''' </summary>
        Public masterRecordCacheByServiceShuruiCode As New Dictionary(Of clsResultKeyByServiceShuruiCode, List(Of TRow))
        Private masterRecordCacheByServiceShuruiCodeRWLock As New System.Threading.ReaderWriterLockSlim()
        ''' <summary>
        ''' Holds two kinds of answer. Dated answers are keyed by a real month, and undated answers
        ''' are keyed by the TEKIYOU_YM_KEY_NONE sentinel. Both kinds always use QUERY_KEY_NONE as
        ''' their query part.
        ''' </summary>
        Public masterExistenceCacheByServiceShuruiCode As New Dictionary(Of clsResultKeyByServiceShuruiCode, Boolean)
        Private masterExistenceCacheByServiceShuruiCodeRWLock As New System.Threading.ReaderWriterLockSlim()

        ''' <summary>
        ''' Subclass hook that loads the rows for a kind code, given the first and last day of the
        ''' month as yyyyMMdd strings. The base class calls it only on a cache miss.
        ''' </summary>
        Protected MustOverride Function fillEffectiveRecordByServiceShuruiCode(strServiceShuruiCode As String, strTekiyoStartYMD As String, strTekiyoEndYMD As String) As List(Of TRow)
        ''' <summary>
        ''' Variant that also receives the query key, so a subclass can pick a different adapter
        ''' query for each key. The base class calls it only for the keys listed in its Select Case.
        ''' </summary>
        Protected MustOverride Function fillEffectiveRecordByServiceShuruiCodeQuery(strServiceShuruiCode As String, strTekiyoStartYMD As String, strTekiyoEndYMD As String, strQueryKey As String) As List(Of TRow)
        ''' <summary>
        ''' Existence hooks. The first takes the same day range as the fill hooks, and the second is
        ''' undated. Their Boolean answers are cached by the check methods below.
        ''' </summary>
        Protected MustOverride Function isExistEffectiveRecordsByServiceShuruiCode(strServiceShuruiCode As String, strTekiyoStartYMD As String, strTekiyoEndYMD As String) As Boolean
        Protected MustOverride Function isExistRecordsByServiceShuruiCode(strServiceShuruiCode As String) As Boolean

        ''' <summary>
        ''' Empties both dictionaries, each under its own write lock. The two locks are taken one
        ''' after the other and never held together. Derived classes call MyBase.clearCache first
        ''' and then clear their own dictionaries in the same way.
        ''' </summary>
        Public Overridable Sub clearCache()
            masterRecordCacheByServiceShuruiCodeRWLock.EnterWriteLock()
            Try
                masterRecordCacheByServiceShuruiCode.Clear()
            Finally
                masterRecordCacheByServiceShuruiCodeRWLock.ExitWriteLock()
            End Try
            masterExistenceCacheByServiceShuruiCodeRWLock.EnterWriteLock()
            Try
                masterExistenceCacheByServiceShuruiCode.Clear()
            Finally
                masterExistenceCacheByServiceShuruiCodeRWLock.ExitWriteLock()
            End Try
        End Sub

        ''' <summary>
        ''' Returns rows for a kind code and yyyyMM month, computing them once per (code, month,
        ''' queryKey). The filter runs only on a miss, and the filtered list is what gets cached. A
        ''' later call with the same three key parts therefore receives that stored list whatever
        ''' filter it passes, so each queryKey must be used with a single filter.
        ''' </summary>
        Public Function getEffectiveRecordsByServiceShuruiCode(strServiceShuruiCode As String, strTekiyoYM As String, queryKey As String, recordFilterCondition As Func(Of List(Of TRow), List(Of TRow))) As List(Of TRow)
            ' A kind code under two characters or a month shorter than yyyyMM returns a fresh
            ' empty list. Nothing is cached on this path.
            If strServiceShuruiCode.Length < 2 Or strTekiyoYM.Length < 6 Then
                Return New List(Of TRow)
            End If

            ' The key is built before the lock is taken, so the lock covers only the dictionary
            ' access itself.
            Dim resultKey As New clsResultKeyByServiceShuruiCode(strServiceShuruiCode, strTekiyoYM, queryKey)

            ' キャッシュ確認 (Read lock)
            masterRecordCacheByServiceShuruiCodeRWLock.EnterReadLock()
            ' The read lock is held only for the lookup. A Return inside Try still runs Finally,
            ' so a cache hit releases the lock too.
            Try
                If masterRecordCacheByServiceShuruiCode.ContainsKey(resultKey) Then
                    Return masterRecordCacheByServiceShuruiCode(resultKey)
                End If
            Finally
                masterRecordCacheByServiceShuruiCodeRWLock.ExitReadLock()
            End Try

            ' Worked example: "202404" gives start "20240401" and, through lastDayOfTeikyouYM, end
            ' "20240430". "202402" gives end "20240229". A month such as "202413" gives an empty
            ' end day, and this method then returns an uncached empty list.
            Dim strTekiyoStartYMD As String = strTekiyoYM & "01"
            Dim strTekiyoEndYMD As String = lastDayOfTeikyouYM(strTekiyoYM)
            If String.IsNullOrEmpty(strTekiyoEndYMD) Then
                Return New List(Of TRow)
            End If

            ' The listed J and K keys go through the query-aware fill, where each subclass chooses
            ' its own adapter query. Any other key takes the plain kind-code fill, including
            ' QUERY_KEY_NONE, both TAIKEN_RIYOU keys, PS88, PT26 and PU05. On both paths the rows
            ' pass through recordFilterCondition before they are stored.
            Dim result As List(Of TRow)
            Select Case queryKey
                Case clsTanisuhyoMaster.QUERY_KEY_TANISUHYO_TOTSUGO_TS066_J, clsTanisuhyoMaster.QUERY_KEY_TANISUHYO_TOTSUGO_TS066_K
                    result = recordFilterCondition(fillEffectiveRecordByServiceShuruiCodeQuery(strServiceShuruiCode, strTekiyoStartYMD, strTekiyoEndYMD, queryKey))
                Case clsTanisuhyoMaster.QUERY_KEY_TANISUHYO_TOTSUGO_PS90_J, clsTanisuhyoMaster.QUERY_KEY_TANISUHYO_TOTSUGO_PS90_K
                    result = recordFilterCondition(fillEffectiveRecordByServiceShuruiCodeQuery(strServiceShuruiCode, strTekiyoStartYMD, strTekiyoEndYMD, queryKey))
                Case clsTanisuhyoMaster.QUERY_KEY_TANISUHYO_TOTSUGO_PT27_J, clsTanisuhyoMaster.QUERY_KEY_TANISUHYO_TOTSUGO_PT27_K
                    result = recordFilterCondition(fillEffectiveRecordByServiceShuruiCodeQuery(strServiceShuruiCode, strTekiyoStartYMD, strTekiyoEndYMD, queryKey))
                Case clsTanisuhyoMaster.QUERY_KEY_TANISUHYO_TOTSUGO_PT80_J, clsTanisuhyoMaster.QUERY_KEY_TANISUHYO_TOTSUGO_PT80_K, clsTanisuhyoMaster.QUERY_KEY_TANISUHYO_TOTSUGO_PT80_K_SANTEI_KAISU_MAX
                    result = recordFilterCondition(fillEffectiveRecordByServiceShuruiCodeQuery(strServiceShuruiCode, strTekiyoStartYMD, strTekiyoEndYMD, queryKey))
                ' The queryKey stays part of the cache key on this path. Two different keys that
                ' both land here with the same code and month are therefore cached separately,
                ' even though the same fill runs for each.
                Case Else
                    result = recordFilterCondition(fillEffectiveRecordByServiceShuruiCode(strServiceShuruiCode, strTekiyoStartYMD, strTekiyoEndYMD))
            End Select

            ' キャッシュへ登録 (Write lock)
            masterRecordCacheByServiceShuruiCodeRWLock.EnterWriteLock()
            ' The lock is released between the lookup and this store. Two threads that miss on the
            ' same key can each run the query. Indexer assignment overwrites rather than throwing
            ' on a duplicate key, so the list stored last is the one kept.
            Try
                masterRecordCacheByServiceShuruiCode(resultKey) = result
            Finally
                masterRecordCacheByServiceShuruiCodeRWLock.ExitWriteLock()
            End Try

            ' The caller receives the same list instance that now sits in the cache.
            Return result
        End Function

        ''' <summary>
        ''' Answers whether a kind code has rows in a given month, following the same read, compute
        ''' and write pattern as the record lookup but caching a Boolean. A short code or month, or
        ''' a month that cannot be parsed, returns False without caching. A database answer is
        ''' cached whether it is True or False.
        ''' </summary>
        Public Function checkExistEffectiveRecordsByServiceShuruiCode(strServiceShuruiCode As String, strTekiyoYM As String) As Boolean
            If strServiceShuruiCode.Length < 2 Or strTekiyoYM.Length < 6 Then
                Return False
            End If

            ' QUERY_KEY_NONE is used here so that these entries cannot collide with undated ones,
            ' which carry the month sentinel instead of a real month.
            Dim resultKey As New clsResultKeyByServiceShuruiCode(strServiceShuruiCode, strTekiyoYM, clsTanisuhyoMaster.QUERY_KEY_NONE)

            ' キャッシュ確認 (Read lock)
            masterExistenceCacheByServiceShuruiCodeRWLock.EnterReadLock()
            Try
                If masterExistenceCacheByServiceShuruiCode.ContainsKey(resultKey) Then
                    Return masterExistenceCacheByServiceShuruiCode(resultKey)
                End If
            Finally
                masterExistenceCacheByServiceShuruiCodeRWLock.ExitReadLock()
            End Try

            Dim strTekiyoStartYMD As String = strTekiyoYM & "01"
            Dim strTekiyoEndYMD As String = lastDayOfTeikyouYM(strTekiyoYM)
            If String.IsNullOrEmpty(strTekiyoEndYMD) Then
                Return False
            End If

            Dim result As Boolean = False
            ' The subclass hook gets the same first-day and last-day strings that the record
            ' lookup builds, e.g. "20240401" and "20240430" for "202404".
            result = isExistEffectiveRecordsByServiceShuruiCode(strServiceShuruiCode, strTekiyoStartYMD, strTekiyoEndYMD)

            ' キャッシュへ登録 (Write lock)
            masterExistenceCacheByServiceShuruiCodeRWLock.EnterWriteLock()
            Try
                masterExistenceCacheByServiceShuruiCode(resultKey) = result
            Finally
                masterExistenceCacheByServiceShuruiCodeRWLock.ExitWriteLock()
            End Try

            Return result
        End Function

        ''' <summary>
        ''' Undated existence check. Its key carries TEKIYOU_YM_KEY_NONE in the month slot, so it
        ''' shares the existence dictionary with the dated checks without clashing with any yyyyMM
        ''' key. Only the two-character minimum on the code is checked.
        ''' </summary>
        Public Function checkExistRecordsByServiceShuruiCode(strServiceShuruiCode As String) As Boolean
            If strServiceShuruiCode.Length < 2 Then
                Return False
            End If

            Dim resultKey As New clsResultKeyByServiceShuruiCode(
                strServiceShuruiCode,
                clsTanisuhyoMaster.TEKIYOU_YM_KEY_NONE,
                clsTanisuhyoMaster.QUERY_KEY_NONE
            )

            ' キャッシュ確認 (Read lock)
            masterExistenceCacheByServiceShuruiCodeRWLock.EnterReadLock()
            Try
                If masterExistenceCacheByServiceShuruiCode.ContainsKey(resultKey) Then
                    Return masterExistenceCacheByServiceShuruiCode(resultKey)
                End If
            Finally
                masterExistenceCacheByServiceShuruiCodeRWLock.ExitReadLock()
            End Try

            Dim result As Boolean = False
            ' Runs only on a cache miss. A False result is cached as well, so after a miss the
            ' database is asked at most once per code until clearCache is called.
            result = isExistRecordsByServiceShuruiCode(strServiceShuruiCode)

            ' キャッシュへ登録 (Write lock)
            masterExistenceCacheByServiceShuruiCodeRWLock.EnterWriteLock()
            Try
                masterExistenceCacheByServiceShuruiCode(resultKey) = result
            Finally
                masterExistenceCacheByServiceShuruiCodeRWLock.ExitWriteLock()
            End Try

            Return result
        End Function

        ''' <summary>
        ''' Convenience overload that passes QUERY_KEY_NONE and an identity filter, so the loaded
        ''' rows are cached unchanged. It shares cache entries with four-argument calls that also
        ''' pass QUERY_KEY_NONE, and whichever call runs first decides the stored list.
        ''' </summary>
        Public Function getEffectiveRecordsByServiceShuruiCode(strServiceShuruiCode As String, strTekiyoYM As String) As List(Of TRow)
            Return getEffectiveRecordsByServiceShuruiCode(strServiceShuruiCode, strTekiyoYM, clsTanisuhyoMaster.QUERY_KEY_NONE, Function(list) list)
        End Function
    End Class

    ''' <summary>
    ''' Adds lookups keyed by the full service code on top of the kind-code ones. The Seikyu and
    ''' Kettei wrappers derive from it. The Tanka wrappers derive straight from the base class and
    ''' have no service-code lookups.
    ''' </summary>
    Public MustInherit Class clsTanisuhyoMasterSeikyuKetteiCommonBase(Of TRow)
        Inherits clsTanisuhyoMasterBase(Of TRow)

        ''' <summary>
        ''' Keyed by (service code, month) for dated record lookups. The existence dictionary below
        ''' uses the TEKIYOU_YM_KEY_NONE month for its undated answers.
        ''' </summary>
        Public masterRecordCacheByServiceCode As New Dictionary(Of clsResultKeyByServiceCode, List(Of TRow))
        Private masterRecordCacheByServiceCodeRWLock As New System.Threading.ReaderWriterLockSlim()
        Public masterExistenceCacheByServiceCode As New Dictionary(Of clsResultKeyByServiceCode, Boolean)
        Private masterExistenceCacheByServiceCodeRWLock As New System.Threading.ReaderWriterLockSlim()

        ''' <summary>
        ''' Implementations split strServiceCode into its first two and next four characters. The
        ''' six-character guards in the callers keep those Substring calls in range.
        ''' </summary>
        Protected MustOverride Function fillEffectiveRecordByServiceCode(strServiceCode As String, strTekiyoStartYMD As String, strTekiyoEndYMD As String) As List(Of TRow)
        Protected MustOverride Function isExistRecordsByServiceCode(strServiceCode As String) As Boolean

        ''' <summary>
        ''' Clears the base caches first and then the two service-code caches, each under its own
        ''' write lock.
        ''' </summary>
        Public Overrides Sub clearCache()
            MyBase.clearCache()

            masterRecordCacheByServiceCodeRWLock.EnterWriteLock()
            Try
                masterRecordCacheByServiceCode.Clear()
            Finally
                masterRecordCacheByServiceCodeRWLock.ExitWriteLock()
            End Try
            masterExistenceCacheByServiceCodeRWLock.EnterWriteLock()
            Try
                masterExistenceCacheByServiceCode.Clear()
            Finally
                masterExistenceCacheByServiceCodeRWLock.ExitWriteLock()
            End Try
        End Sub

        ''' <summary>
        ''' Dated lookup by full service code. Only the first six characters reach the adapter, but
        ''' the whole string forms the cache key, so "AB1234X" and "AB1234" fetch the same rows
        ''' under separate entries. A code shorter than six characters would make the subclass
        ''' Substring calls throw, so it is turned away with an empty list here.
        ''' </summary>
        Public Function getEffectiveRecordsByServiceCode(strServiceCode As String, strTekiyoYM As String) As List(Of TRow)
            If strServiceCode.Length < 6 Or strTekiyoYM.Length < 6 Then ' XXをはじくため
                Return New List(Of TRow)
            End If

            Dim resultKey As New clsResultKeyByServiceCode(strServiceCode, strTekiyoYM)

            ' キャッシュ確認 (Read lock)
            masterRecordCacheByServiceCodeRWLock.EnterReadLock()
            Try
                If masterRecordCacheByServiceCode.ContainsKey(resultKey) Then
                    Return masterRecordCacheByServiceCode(resultKey)
                End If
            Finally
                masterRecordCacheByServiceCodeRWLock.ExitReadLock()
            End Try

            ' Same month-to-day-range derivation as the kind-code lookup. An unparsable month
            ' returns an uncached empty list.
            Dim strTekiyoStartYMD As String = strTekiyoYM & "01"
            Dim strTekiyoEndYMD As String = lastDayOfTeikyouYM(strTekiyoYM)
            If String.IsNullOrEmpty(strTekiyoEndYMD) Then
                Return New List(Of TRow)
            End If

            ' No filter step on this path. The adapter rows are cached exactly as loaded.
            Dim result As List(Of TRow) = fillEffectiveRecordByServiceCode(strServiceCode, strTekiyoStartYMD, strTekiyoEndYMD)

            ' キャッシュへ登録 (Write lock)
            masterRecordCacheByServiceCodeRWLock.EnterWriteLock()
            Try
                masterRecordCacheByServiceCode(resultKey) = result
            Finally
                masterRecordCacheByServiceCodeRWLock.ExitWriteLock()
            End Try

            Return result
        End Function

        Public Function checkExistRecordsByServiceCode(strServiceCode As String) As Boolean
            ' Undated check by service code. It needs six characters for the subclass split, and a
            ' shorter code returns False without touching the cache or the database.
            If strServiceCode.Length < 6 Then
                Return False
            End If

            ' The month slot holds TEKIYOU_YM_KEY_NONE, since this answer does not depend on any
            ' month.
            Dim resultKey As New clsResultKeyByServiceCode(strServiceCode, clsTanisuhyoMaster.TEKIYOU_YM_KEY_NONE)

            ' キャッシュ確認 (Read lock)
            masterExistenceCacheByServiceCodeRWLock.EnterReadLock()
            Try
                If masterExistenceCacheByServiceCode.ContainsKey(resultKey) Then
                    Return masterExistenceCacheByServiceCode(resultKey)
                End If
            Finally
                masterExistenceCacheByServiceCodeRWLock.ExitReadLock()
            End Try

            Dim result As Boolean = False
            result = isExistRecordsByServiceCode(strServiceCode)

            ' キャッシュへ登録 (Write lock)
            masterExistenceCacheByServiceCodeRWLock.EnterWriteLock()
            Try
                masterExistenceCacheByServiceCode(resultKey) = result
            Finally
                masterExistenceCacheByServiceCodeRWLock.ExitWriteLock()
            End Try
            Return result
        End Function
    End Class

    ''' <summary>
    ''' Adds a cache of per-facility-division representative rows, keyed by service code and month.
    ''' Only the Seikyu wrappers derive from it.
    ''' </summary>
    Public MustInherit Class clsTanisuhyoMasterSeikyuBase(Of TRow)
        Inherits clsTanisuhyoMasterSeikyuKetteiCommonBase(Of TRow)

        Public shisetsuKubunGroupRecordCache As New Dictionary(Of clsResultKeyByServiceCode, List(Of TRow))
        Private shisetsuKubunGroupRecordCacheRWLock As New System.Threading.ReaderWriterLockSlim()

        ''' <summary>
        ''' Implementations build their result from getEffectiveRecordsByServiceCode, so they reuse
        ''' that method's cache and its length and date checks.
        ''' </summary>
        Protected MustOverride Function makeShisetsuKubunGroupRecords(strServiceCode As String, strTekiyoYM As String) As List(Of TRow)

        ''' <summary>
        ''' Extends the chain of cache clears with the group cache, after everything the parent
        ''' classes clear.
        ''' </summary>
        Public Overrides Sub clearCache()
            MyBase.clearCache()
            shisetsuKubunGroupRecordCacheRWLock.EnterWriteLock()
            Try
                shisetsuKubunGroupRecordCache.Clear()
            Finally
                shisetsuKubunGroupRecordCacheRWLock.ExitWriteLock()
            End Try
        End Sub

        ''' <summary>
        ''' Returns the grouped representative rows for a service code and month. On a miss, make
        ''' runs outside the group lock. The nested lookup takes only its own service-code lock, so
        ''' no lock is ever held twice. When the month cannot be parsed, the nested lookup returns
        ''' empty, and here that empty result is cached under the key.
        ''' </summary>
        Public Function getShisetsuKubunGroupRecords(strServiceCode As String, strTekiyoYM As String) As List(Of TRow)
            If strServiceCode.Length < 6 Or strTekiyoYM.Length < 6 Then ' XXをはじくため
                Return New List(Of TRow)
            End If

            Dim resultKey As New clsResultKeyByServiceCode(strServiceCode, strTekiyoYM)

            ' キャッシュ確認 (Read lock)
            shisetsuKubunGroupRecordCacheRWLock.EnterReadLock()
            Try
                If shisetsuKubunGroupRecordCache.ContainsKey(resultKey) Then
                    Return shisetsuKubunGroupRecordCache(resultKey)
                End If
            Finally
                shisetsuKubunGroupRecordCacheRWLock.ExitReadLock()
            End Try

            ' Can return an empty list without error. That empty list is stored like any other
            ' result.
            Dim result As List(Of TRow) = makeShisetsuKubunGroupRecords(strServiceCode, strTekiyoYM)

            ' キャッシュへ登録 (Write lock)
            shisetsuKubunGroupRecordCacheRWLock.EnterWriteLock()
            Try
                shisetsuKubunGroupRecordCache(resultKey) = result
            Finally
                shisetsuKubunGroupRecordCacheRWLock.ExitWriteLock()
            End Try
            Return result
        End Function
    End Class

    ''' <summary>
    ''' Seikyu wrapper over the tani_cnt_seikyu table. It is the only wrapper that gives the J query
    ''' keys their own adapter queries.
    ''' </summary>
    Public Class clsTanisuhyoSeikyuJ
        Inherits clsTanisuhyoMasterSeikyuBase(Of tani_cnt_seikyuRow)

        ''' <summary>
        ''' Builds a new adapter on each call and reads the shared connection string at that moment.
        ''' A path changed through SetTanisuhyoMasterFilePath therefore applies to the next query.
        ''' </summary>
        Private Function getAdapter() As tani_cnt_seikyuTableAdapter
            Dim ad As New tani_cnt_seikyuTableAdapter()
            ad.Connection.ConnectionString = GCstrTanisuhyoMasterConnectionString
            Return ad
        End Function

        Protected Overrides Function fillEffectiveRecordByServiceShuruiCode(strServiceShuruiCode As String, strTekiyoStartYMD As String, strTekiyoEndYMD As String) As List(Of tani_cnt_seikyuRow)
            Dim adapter As tani_cnt_seikyuTableAdapter = getAdapter()
            Dim dataTable As New tani_cnt_seikyuDataTable()
            ' The adapter takes the end day before the start day. Every call in this file keeps
            ' that order, and the shared date arguments must be passed the same way.
            adapter.FillBySrvKindCDYM(dataTable, strServiceShuruiCode, strTekiyoEndYMD, strTekiyoStartYMD)
            Return dataTable.ToList
        End Function

        ''' <summary>
        ''' Maps each J key to its own adapter query. The Covid19 and KessekijiTaioAdd queries take
        ''' an extra fixed "2" argument. The K keys, including PT80_K_SANTEI_KAISU_MAX, arrive here
        ''' through the base dispatch and fall to the plain kind-code query.
        ''' </summary>
        Protected Overrides Function fillEffectiveRecordByServiceShuruiCodeQuery(strServiceShuruiCode As String, strTekiyoStartYMD As String, strTekiyoEndYMD As String, strQueryKey As String) As List(Of tani_cnt_seikyuRow)
            Dim adapter As tani_cnt_seikyuTableAdapter = getAdapter()
            Dim dataTable As New tani_cnt_seikyuDataTable()
            Select Case strQueryKey
                Case clsTanisuhyoMaster.QUERY_KEY_TANISUHYO_TOTSUGO_TS066_J
                    adapter.FillBySrvKindCDYMCovid19(dataTable, strServiceShuruiCode, strTekiyoEndYMD, strTekiyoStartYMD, "2")
                Case clsTanisuhyoMaster.QUERY_KEY_TANISUHYO_TOTSUGO_PS90_J
                    adapter.FillBySrvKindCDYMHomeRenkeKasanKbn(dataTable, strServiceShuruiCode, strTekiyoEndYMD, strTekiyoStartYMD)
                Case clsTanisuhyoMaster.QUERY_KEY_TANISUHYO_TOTSUGO_PT27_J
                    adapter.FillBySrvKindCDYMHomonshienTokuKasanKbn(dataTable, strServiceShuruiCode, strTekiyoEndYMD, strTekiyoStartYMD)
                Case clsTanisuhyoMaster.QUERY_KEY_TANISUHYO_TOTSUGO_PT80_J
                    adapter.FillBySrvKindCDYMKessekijiTaioAdd(dataTable, strServiceShuruiCode, strTekiyoEndYMD, strTekiyoStartYMD, "2")
                Case Else
                    adapter.FillBySrvKindCDYM(dataTable, strServiceShuruiCode, strTekiyoEndYMD, strTekiyoStartYMD)
            End Select
            Return dataTable.ToList
        End Function

        Protected Overrides Function fillEffectiveRecordByServiceCode(strServiceCode As String, strTekiyoStartYMD As String, strTekiyoEndYMD As String) As List(Of tani_cnt_seikyuRow)
            Dim adapter As tani_cnt_seikyuTableAdapter = getAdapter()
            Dim dataTable As New tani_cnt_seikyuDataTable()
            ' Worked example: "AB1234" is passed as "AB" and "1234". The caller's six-character
            ' guard keeps both Substring calls in range.
            adapter.FillByCDYM(dataTable, strServiceCode.Substring(0, 2), strServiceCode.Substring(2, 4), strTekiyoEndYMD, strTekiyoStartYMD)
            Return dataTable.ToList
        End Function

        ''' <summary>
        ''' Picks one representative row per facility division. It first collects the distinct
        ''' (kind, item, division) triples, then, for each triple, orders all rows whose division
        ''' matches and takes the one with the highest rireki_no. Example: division "1" rows with
        ''' rireki_no 1 and 2 plus one division "2" row give two results, the rireki_no 2 row and
        ''' the division "2" row.
        ''' </summary>
        Protected Overrides Function makeShisetsuKubunGroupRecords(strServiceCode As String, strTekiyoYM As String) As List(Of tani_cnt_seikyuRow)
            Dim result As New List(Of tani_cnt_seikyuRow)
            Dim effectiveList As List(Of tani_cnt_seikyuRow) = getEffectiveRecordsByServiceCode(strServiceCode, strTekiyoYM)
            For Each info In (From lst In effectiveList
                             Group By lst.srv_kindcd, lst.srv_komoku_cd, lst.shisetsukbn Into Group
                             Select srv_kindcd, srv_komoku_cd, shisetsukbn).Distinct
                ' A Nothing division on a row becomes "" before the compare, and VB string =
                ' treats Nothing as "". A group whose division is Nothing therefore matches rows
                ' holding either Nothing or "". Each group came from effectiveList, so the row
                ' that formed it always matches.
                result.Add(
                    (From lst In effectiveList
                     Where If(lst.shisetsukbn Is Nothing, "", lst.shisetsukbn) = info.shisetsukbn
                     Order By lst.srv_kindcd, lst.srv_komoku_cd, lst.rireki_no Descending).FirstOrDefault)
            Next
            Return result
        End Function

        Protected Overrides Function isExistEffectiveRecordsByServiceShuruiCode(strServiceShuruiCode As String, strTekiyoStartYMD As String, strTekiyoEndYMD As String) As Boolean
            ' The count query's result is converted with CInt, and any positive count becomes
            ' True.
            Return CInt(getAdapter().CountSrvKindCDYM(strServiceShuruiCode, strTekiyoEndYMD, strTekiyoStartYMD)) > 0
        End Function

        Protected Overrides Function isExistRecordsByServiceShuruiCode(strServiceShuruiCode As String) As Boolean
            Return CInt(getAdapter().CountSrvKindCD(strServiceShuruiCode)) > 0
        End Function

        Protected Overrides Function isExistRecordsByServiceCode(strServiceCode As String) As Boolean
            ' Uses the same two-plus-four split as the fill. Callers guarantee at least six
            ' characters.
            Return CInt(getAdapter().CountSrvKomokuCD(strServiceCode.Substring(0, 2), strServiceCode.Substring(2, 4))) > 0
        End Function
    End Class

    ''' <summary>
    ''' Seikyu wrapper over the tani_cnt_hpshisetsu_seikyu table. It mirrors the J wrapper but
    ''' answers the K query keys.
    ''' </summary>
    Public Class clsTanisuhyoSeikyuK
        Inherits clsTanisuhyoMasterSeikyuBase(Of tani_cnt_hpshisetsu_seikyuRow)

        Private Function getAdapter() As tani_cnt_hpshisetsu_seikyuTableAdapter
            Dim ad As New tani_cnt_hpshisetsu_seikyuTableAdapter()
            ad.Connection.ConnectionString = GCstrTanisuhyoMasterConnectionString
            Return ad
        End Function

        Protected Overrides Function fillEffectiveRecordByServiceShuruiCode(strServiceShuruiCode As String, strTekiyoStartYMD As String, strTekiyoEndYMD As String) As List(Of tani_cnt_hpshisetsu_seikyuRow)
            Dim adapter As tani_cnt_hpshisetsu_seikyuTableAdapter = getAdapter()
            Dim dataTable As New tani_cnt_hpshisetsu_seikyuDataTable()
            adapter.FillBySrvKindCDYM(dataTable, strServiceShuruiCode, strTekiyoEndYMD, strTekiyoStartYMD)
            Return dataTable.ToList
        End Function

        Protected Overrides Function fillEffectiveRecordByServiceShuruiCodeQuery(strServiceShuruiCode As String, strTekiyoStartYMD As String, strTekiyoEndYMD As String, strQueryKey As String) As List(Of tani_cnt_hpshisetsu_seikyuRow)
            Dim adapter As tani_cnt_hpshisetsu_seikyuTableAdapter = getAdapter()
            Dim dataTable As New tani_cnt_hpshisetsu_seikyuDataTable()
            Select Case strQueryKey
                Case clsTanisuhyoMaster.QUERY_KEY_TANISUHYO_TOTSUGO_TS066_K
                    adapter.FillBySrvKindCDYMCovid19(dataTable, strServiceShuruiCode, strTekiyoEndYMD, strTekiyoStartYMD, "2")
                Case clsTanisuhyoMaster.QUERY_KEY_TANISUHYO_TOTSUGO_PS90_K
                    adapter.FillBySrvKindCDYMHomeRenkeKasanKbn(dataTable, strServiceShuruiCode, strTekiyoEndYMD, strTekiyoStartYMD)
                Case clsTanisuhyoMaster.QUERY_KEY_TANISUHYO_TOTSUGO_PT27_K
                    adapter.FillBySrvKindCDYMHomonshienTokuKasanKbn(dataTable, strServiceShuruiCode, strTekiyoEndYMD, strTekiyoStartYMD)
                ' PT80_K and PT80_K_SANTEI_KAISU_MAX share one adapter query, again with the fixed
                ' "2" argument. The J keys fall to the plain query here.
                Case clsTanisuhyoMaster.QUERY_KEY_TANISUHYO_TOTSUGO_PT80_K, clsTanisuhyoMaster.QUERY_KEY_TANISUHYO_TOTSUGO_PT80_K_SANTEI_KAISU_MAX
                    adapter.FillBySrvKindCDYMKessekijiTaioAdd(dataTable, strServiceShuruiCode, strTekiyoEndYMD, strTekiyoStartYMD, "2")
                Case Else
                    adapter.FillBySrvKindCDYM(dataTable, strServiceShuruiCode, strTekiyoEndYMD, strTekiyoStartYMD)
            End Select
            Return dataTable.ToList
        End Function

        Protected Overrides Function fillEffectiveRecordByServiceCode(strServiceCode As String, strTekiyoStartYMD As String, strTekiyoEndYMD As String) As List(Of tani_cnt_hpshisetsu_seikyuRow)
            Dim adapter As tani_cnt_hpshisetsu_seikyuTableAdapter = getAdapter()
            Dim dataTable As New tani_cnt_hpshisetsu_seikyuDataTable()
            adapter.FillByCDYM(dataTable, strServiceCode.Substring(0, 2), strServiceCode.Substring(2, 4), strTekiyoEndYMD, strTekiyoStartYMD)
            Return dataTable.ToList
        End Function

        ''' <summary>
        ''' Same grouping rule as the J wrapper, applied to the K row type: for each distinct
        ''' division, the row with the highest rireki_no. Nothing and "" divisions match each other.
        ''' </summary>
        Protected Overrides Function makeShisetsuKubunGroupRecords(strServiceCode As String, strTekiyoYM As String) As List(Of tani_cnt_hpshisetsu_seikyuRow)
            Dim result As New List(Of tani_cnt_hpshisetsu_seikyuRow)
            Dim effectiveList As List(Of tani_cnt_hpshisetsu_seikyuRow) = getEffectiveRecordsByServiceCode(strServiceCode, strTekiyoYM)
            For Each info In (From lst In effectiveList
                             Group By lst.srv_kindcd, lst.srv_komoku_cd, lst.shisetsukbn Into Group
                             Select srv_kindcd, srv_komoku_cd, shisetsukbn).Distinct
                result.Add(
                    (From lst In effectiveList
                     Where If(lst.shisetsukbn Is Nothing, "", lst.shisetsukbn) = info.shisetsukbn
                     Order By lst.srv_kindcd, lst.srv_komoku_cd, lst.rireki_no Descending).FirstOrDefault)
            Next
            Return result
        End Function

        Protected Overrides Function isExistEffectiveRecordsByServiceShuruiCode(strServiceShuruiCode As String, strTekiyoStartYMD As String, strTekiyoEndYMD As String) As Boolean
            Return CInt(getAdapter().CountSrvKindCDYM(strServiceShuruiCode, strTekiyoEndYMD, strTekiyoStartYMD)) > 0
        End Function

        Protected Overrides Function isExistRecordsByServiceShuruiCode(strServiceShuruiCode As String) As Boolean
            Return CInt(getAdapter().CountSrvKindCD(strServiceShuruiCode)) > 0
        End Function

        Protected Overrides Function isExistRecordsByServiceCode(strServiceCode As String) As Boolean
            Return CInt(getAdapter().CountSrvKomokuCD(strServiceCode.Substring(0, 2), strServiceCode.Substring(2, 4))) > 0
        End Function
    End Class

    ''' <summary>
    ''' Kettei wrapper over tani_cnt_kettei. It derives from the middle class, so it has no division
    ''' grouping.
    ''' </summary>
    Public Class clsTanisuhyoKetteiJ
        Inherits clsTanisuhyoMasterSeikyuKetteiCommonBase(Of tani_cnt_ketteiRow)

        Private Function getAdapter() As tani_cnt_ketteiTableAdapter
            Dim ad As New tani_cnt_ketteiTableAdapter()
            ad.Connection.ConnectionString = GCstrTanisuhyoMasterConnectionString
            Return ad
        End Function

        Protected Overrides Function fillEffectiveRecordByServiceShuruiCode(strServiceShuruiCode As String, strTekiyoStartYMD As String, strTekiyoEndYMD As String) As List(Of tani_cnt_ketteiRow)
            Dim adapter As tani_cnt_ketteiTableAdapter = getAdapter()
            Dim dataTable As New tani_cnt_ketteiDataTable()
            adapter.FillBySrvKindCDYM(dataTable, strServiceShuruiCode, strTekiyoEndYMD, strTekiyoStartYMD)
            Return dataTable.ToList
        End Function

        ''' <summary>
        ''' Ignores strQueryKey and always runs the plain kind-code query. The base class still
        ''' caches the result under the key it was given.
        ''' </summary>
        Protected Overrides Function fillEffectiveRecordByServiceShuruiCodeQuery(strServiceShuruiCode As String, strTekiyoStartYMD As String, strTekiyoEndYMD As String, strQueryKey As String) As List(Of tani_cnt_ketteiRow)
            Dim adapter As tani_cnt_ketteiTableAdapter = getAdapter()
            Dim dataTable As New tani_cnt_ketteiDataTable()
            adapter.FillBySrvKindCDYM(dataTable, strServiceShuruiCode, strTekiyoEndYMD, strTekiyoStartYMD)
            Return dataTable.ToList
        End Function

        Protected Overrides Function fillEffectiveRecordByServiceCode(strServiceCode As String, strTekiyoStartYMD As String, strTekiyoEndYMD As String) As List(Of tani_cnt_ketteiRow)
            Dim adapter As tani_cnt_ketteiTableAdapter = getAdapter()
            Dim dataTable As New tani_cnt_ketteiDataTable()
            adapter.FillByCDYM(dataTable, strServiceCode.Substring(0, 2), strServiceCode.Substring(2, 4), strTekiyoEndYMD, strTekiyoStartYMD)
            Return dataTable.ToList
        End Function

        ''' <summary>
        ''' Returns every row for the service code with no date range and no caching. A code shorter
        ''' than six characters returns an empty list without querying the database.
        ''' </summary>
        Public Function getRecordByServiceCode(strServiceCode As String) As List(Of tani_cnt_ketteiRow)
            Dim adapter As tani_cnt_ketteiTableAdapter = getAdapter()
            Dim dataTable As New tani_cnt_ketteiDataTable()

            If strServiceCode.Length >= 6 Then ' XXをはじくため
                adapter.FillByCD(dataTable, strServiceCode.Substring(0, 2), strServiceCode.Substring(2, 4))
            End If
            Return dataTable.ToList
        End Function

        Protected Overrides Function isExistEffectiveRecordsByServiceShuruiCode(strServiceShuruiCode As String, strTekiyoStartYMD As String, strTekiyoEndYMD As String) As Boolean
            Return CInt(getAdapter().CountSrvKindCDYM(strServiceShuruiCode, strTekiyoEndYMD, strTekiyoStartYMD)) > 0
        End Function

        Protected Overrides Function isExistRecordsByServiceShuruiCode(strServiceShuruiCode As String) As Boolean
            Return CInt(getAdapter().CountSrvKindCD(strServiceShuruiCode)) > 0
        End Function

        Protected Overrides Function isExistRecordsByServiceCode(strServiceCode As String) As Boolean
            Return CInt(getAdapter().CountSrvKomokuCD(strServiceCode.Substring(0, 2), strServiceCode.Substring(2, 4))) > 0
        End Function
    End Class

    ''' <summary>
    ''' Kettei wrapper over tani_cnt_hpshisetsu_kettei. It has the same shape as the J wrapper,
    ''' minus the undated row fetch.
    ''' </summary>
    Public Class clsTanisuhyoKetteiK
        Inherits clsTanisuhyoMasterSeikyuKetteiCommonBase(Of tani_cnt_hpshisetsu_ketteiRow)

        Private Function getAdapter() As tani_cnt_hpshisetsu_ketteiTableAdapter
            Dim ad As New tani_cnt_hpshisetsu_ketteiTableAdapter()
            ad.Connection.ConnectionString = GCstrTanisuhyoMasterConnectionString
            Return ad
        End Function

        Protected Overrides Function fillEffectiveRecordByServiceShuruiCode(strServiceShuruiCode As String, strTekiyoStartYMD As String, strTekiyoEndYMD As String) As List(Of tani_cnt_hpshisetsu_ketteiRow)
            Dim adapter As tani_cnt_hpshisetsu_ketteiTableAdapter = getAdapter()
            Dim dataTable As New tani_cnt_hpshisetsu_ketteiDataTable()
            adapter.FillBySrvKindCDYM(dataTable, strServiceShuruiCode, strTekiyoEndYMD, strTekiyoStartYMD)
            Return dataTable.ToList
        End Function

        ''' <summary>
        ''' Like the J Kettei wrapper, it takes the plain query for every key.
        ''' </summary>
        Protected Overrides Function fillEffectiveRecordByServiceShuruiCodeQuery(strServiceShuruiCode As String, strTekiyoStartYMD As String, strTekiyoEndYMD As String, strQueryKey As String) As List(Of tani_cnt_hpshisetsu_ketteiRow)
            Dim adapter As tani_cnt_hpshisetsu_ketteiTableAdapter = getAdapter()
            Dim dataTable As New tani_cnt_hpshisetsu_ketteiDataTable()
            adapter.FillBySrvKindCDYM(dataTable, strServiceShuruiCode, strTekiyoEndYMD, strTekiyoStartYMD)
            Return dataTable.ToList
        End Function

        Protected Overrides Function fillEffectiveRecordByServiceCode(strServiceCode As String, strTekiyoStartYMD As String, strTekiyoEndYMD As String) As List(Of tani_cnt_hpshisetsu_ketteiRow)
            Dim adapter As tani_cnt_hpshisetsu_ketteiTableAdapter = getAdapter()
            Dim dataTable As New tani_cnt_hpshisetsu_ketteiDataTable()
            adapter.FillByCDYM(dataTable, strServiceCode.Substring(0, 2), strServiceCode.Substring(2, 4), strTekiyoEndYMD, strTekiyoStartYMD)
            Return dataTable.ToList
        End Function

        Protected Overrides Function isExistEffectiveRecordsByServiceShuruiCode(strServiceShuruiCode As String, strTekiyoStartYMD As String, strTekiyoEndYMD As String) As Boolean
            Return CInt(getAdapter().CountSrvKindCDYM(strServiceShuruiCode, strTekiyoEndYMD, strTekiyoStartYMD)) > 0
        End Function

        Protected Overrides Function isExistRecordsByServiceShuruiCode(strServiceShuruiCode As String) As Boolean
            Return CInt(getAdapter().CountSrvKindCD(strServiceShuruiCode)) > 0
        End Function

        Protected Overrides Function isExistRecordsByServiceCode(strServiceCode As String) As Boolean
            Return CInt(getAdapter().CountSrvKomokuCD(strServiceCode.Substring(0, 2), strServiceCode.Substring(2, 4))) > 0
        End Function
    End Class

    ''' <summary>
    ''' Tanka wrapper over the tanka table. Only the kind-code lookups and checks exist here, and
    ''' queryKey is ignored.
    ''' </summary>
    Public Class clsTankahyoJ
        Inherits clsTanisuhyoMasterBase(Of tankaRow)

        Private Function getAdapter() As tankaTableAdapter
            Dim ad As New tankaTableAdapter()
            ad.Connection.ConnectionString = GCstrTanisuhyoMasterConnectionString
            Return ad
        End Function

        Protected Overrides Function fillEffectiveRecordByServiceShuruiCode(strServiceShuruiCode As String, strTekiyoStartYMD As String, strTekiyoEndYMD As String) As List(Of tankaRow)
            Dim adapter As tankaTableAdapter = getAdapter()
            Dim dataTable As New tankaDataTable()
            adapter.FillBySrvKindCDYM(dataTable, strServiceShuruiCode, strTekiyoEndYMD, strTekiyoStartYMD)
            Return dataTable.ToList
        End Function

        Protected Overrides Function fillEffectiveRecordByServiceShuruiCodeQuery(strServiceShuruiCode As String, strTekiyoStartYMD As String, strTekiyoEndYMD As String, strQueryKey As String) As List(Of tankaRow)
            Dim adapter As tankaTableAdapter = getAdapter()
            Dim dataTable As New tankaDataTable()
            adapter.FillBySrvKindCDYM(dataTable, strServiceShuruiCode, strTekiyoEndYMD, strTekiyoStartYMD)
            Return dataTable.ToList
        End Function

        Protected Overrides Function isExistEffectiveRecordsByServiceShuruiCode(strServiceShuruiCode As String, strTekiyoStartYMD As String, strTekiyoEndYMD As String) As Boolean
            ' The Tanka count methods return a nullable value, and .Value is read before the
            ' comparison.
            Return getAdapter().CountSrvKindCDYM(strServiceShuruiCode, strTekiyoEndYMD, strTekiyoStartYMD).Value > 0
        End Function

        Protected Overrides Function isExistRecordsByServiceShuruiCode(strServiceShuruiCode As String) As Boolean
            Return getAdapter().CountSrvKindCD(strServiceShuruiCode).Value > 0
        End Function
    End Class

    ''' <summary>
    ''' Tanka wrapper over tanka_hpshisetsu. It matches the J wrapper with the K row type.
    ''' </summary>
    Public Class clsTankahyoK
        Inherits clsTanisuhyoMasterBase(Of tanka_hpshisetsuRow)

        Private Function getAdapter() As tanka_hpshisetsuTableAdapter
            Dim ad As New tanka_hpshisetsuTableAdapter()
            ad.Connection.ConnectionString = GCstrTanisuhyoMasterConnectionString
            Return ad
        End Function

        Protected Overrides Function fillEffectiveRecordByServiceShuruiCode(strServiceShuruiCode As String, strTekiyoStartYMD As String, strTekiyoEndYMD As String) As List(Of tanka_hpshisetsuRow)
            Dim adapter As tanka_hpshisetsuTableAdapter = getAdapter()
            Dim dataTable As New tanka_hpshisetsuDataTable()
            adapter.FillBySrvKindCDYM(dataTable, strServiceShuruiCode, strTekiyoEndYMD, strTekiyoStartYMD)
            Return dataTable.ToList
        End Function

        Protected Overrides Function fillEffectiveRecordByServiceShuruiCodeQuery(strServiceShuruiCode As String, strTekiyoStartYMD As String, strTekiyoEndYMD As String, strQueryKey As String) As List(Of tanka_hpshisetsuRow)
            Dim adapter As tanka_hpshisetsuTableAdapter = getAdapter()
            Dim dataTable As New tanka_hpshisetsuDataTable()
            adapter.FillBySrvKindCDYM(dataTable, strServiceShuruiCode, strTekiyoEndYMD, strTekiyoStartYMD)
            Return dataTable.ToList
        End Function

        Protected Overrides Function isExistEffectiveRecordsByServiceShuruiCode(strServiceShuruiCode As String, strTekiyoStartYMD As String, strTekiyoEndYMD As String) As Boolean
            Return getAdapter().CountSrvKindCDYM(strServiceShuruiCode, strTekiyoEndYMD, strTekiyoStartYMD).Value > 0
        End Function

        Protected Overrides Function isExistRecordsByServiceShuruiCode(strServiceShuruiCode As String) As Boolean
            ' Undated existence check for the K Tanka table. Its result is cached by the base
            ' checkExistRecordsByServiceShuruiCode.
            Return getAdapter().CountSrvKindCD(strServiceShuruiCode).Value > 0
        End Function
    End Class

    ''' <summary>
    ''' Resets all eleven mock delegates to Nothing, so every entry point goes back to the real
    ''' cached lookups. The caches themselves are left as they are.
    ''' </summary>
    Public Shared Sub InitializeAllMockFunction()
        mockFunctionForBooleanByString = Nothing
        mockFunctionForTanisuhyoKetteiJByString = Nothing
        mockFunctionForBooleanByStringString = Nothing
        mockFunctionForTanisuhyoSeikyuJByStringString = Nothing
        mockFunctionForTanisuhyoSeikyuKByStringString = Nothing
        mockFunctionForTanisuhyoKetteiJByStringString = Nothing
        mockFunctionForTanisuhyoKetteiKByStringString = Nothing
        mockFunctionForTanisuhyoTankaJByStringString = Nothing
        mockFunctionForTanisuhyoTankaKByStringString = Nothing
        mockFunctionForTanisuhyoSeikyuJByStringStringStringFunc = Nothing
        mockFunctionForTanisuhyoSeikyuKByStringStringStringFunc = Nothing
    End Sub
    ''' <summary>
    ''' One shared instance per table. Each holds its own dictionaries and locks for as long as the
    ''' type is loaded.
    ''' </summary>
    Private Shared tanisuhyoSeikyuJ As clsTanisuhyoSeikyuJ
    Private Shared tanisuhyoSeikyuK As clsTanisuhyoSeikyuK
    Private Shared tanisuhyoKetteiJ As clsTanisuhyoKetteiJ
    Private Shared tanisuhyoKetteiK As clsTanisuhyoKetteiK
    Private Shared tankahyoJ As clsTankahyoJ
    Private Shared tankahyoK As clsTankahyoK
    ''' <summary>
    ''' Starts empty. The shared constructor then overwrites it, because VB runs field initializers
    ''' before the body of Shared Sub New.
    ''' </summary>
    Private Shared GCstrTanisuhyoMasterConnectionString As String = ""
    ''' <summary>
    ''' Runs once, before the first use of any shared member. It creates all six wrappers and then
    ''' sets the default database path, so the entry points can be called without any setup.
    ''' </summary>
    Shared Sub New()
        tanisuhyoSeikyuJ = New clsTanisuhyoSeikyuJ
        tanisuhyoSeikyuK = New clsTanisuhyoSeikyuK
        tanisuhyoKetteiJ = New clsTanisuhyoKetteiJ
        tanisuhyoKetteiK = New clsTanisuhyoKetteiK
        tankahyoJ = New clsTankahyoJ
        tankahyoK = New clsTankahyoK
        SetTanisuhyoMasterConnectionString()
    End Sub

    ''' <summary>
    ''' Parses the first four characters as the year and the next two as the month, then formats the
    ''' month's last day as yyyyMMdd. A failed parse, an input too short for Substring, or an
    ''' out-of-range month such as "202400" is caught and returns String.Empty. Every caller treats
    ''' that empty string as having no data.
    ''' </summary>
    Private Shared Function lastDayOfTeikyouYM(strTekiyoYM As String) As String
        Try
            Dim year As Integer = Integer.Parse(strTekiyoYM.Substring(0, 4))
            Dim month As Integer = Integer.Parse(strTekiyoYM.Substring(4, 2))
            Dim result As String = (New DateTime(year, month, DateTime.DaysInMonth(year, month))).ToString("yyyyMMdd")
            Return result
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Clears the caches of all six wrappers. Mock delegates are not touched. Call it after the
    ''' database path changes, since lists that are already cached still hold rows from the earlier
    ''' file.
    ''' </summary>
    Public Shared Sub ClearAllCache()
        tanisuhyoSeikyuJ.clearCache()
        tanisuhyoSeikyuK.clearCache()
        tanisuhyoKetteiJ.clearCache()
        tanisuhyoKetteiK.clearCache()

        tankahyoJ.clearCache()
        tankahyoK.clearCache()
    End Sub

    ''' <summary>
    ''' Takes the directory holding the executing assembly, goes up to its parent, and appends
    ''' TSDATA\DB\TanisuhyoMaster.mdb. Example: an assembly in &lt;root&gt;\bin gives
    ''' &lt;root&gt;\TSDATA\DB\TanisuhyoMaster.mdb.
    ''' </summary>
    Public Shared Sub SetTanisuhyoMasterConnectionString()
        Dim tanisuhyoMasterFilePath As String = System.IO.Path.Combine(System.IO.Path.Combine(System.IO.Path.Combine(System.IO.Directory.GetParent(System.Reflection.Assembly.GetExecutingAssembly().Location).Parent.FullName, "TSDATA"), "DB"), "TanisuhyoMaster.mdb")
        SetTanisuhyoMasterFilePath(tanisuhyoMasterFilePath)
    End Sub

    ''' <summary>
    ''' Builds a Jet OLE DB 4.0 connection string for the .mdb file. Adapters created later use it
    ''' at once, but cached results keep earlier data until ClearAllCache runs.
    ''' </summary>
    Public Shared Sub SetTanisuhyoMasterFilePath(strTanisuhyoMasterFilePath As String)
        GCstrTanisuhyoMasterConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strTanisuhyoMasterFilePath
    End Sub

    ''' <summary>
    ''' When the mock is set it receives the raw arguments, so the length guards, date checks and
    ''' caches are all skipped.
    ''' </summary>
    Public Shared Function GetEffectiveSeikyuRecordsJByServiceCode(strServiceCode As String, strTekiyoYM As String) As List(Of tani_cnt_seikyuRow)
        If mockFunctionForTanisuhyoSeikyuJByStringString Is Nothing Then
            Return tanisuhyoSeikyuJ.getEffectiveRecordsByServiceCode(strServiceCode, strTekiyoYM)
        Else
            Return mockFunctionForTanisuhyoSeikyuJByStringString.Invoke(strServiceCode, strTekiyoYM)
        End If
    End Function

    ''' <summary>
    ''' The filter delegate is passed straight through to the mock, which decides for itself whether
    ''' to apply it.
    ''' </summary>
    Public Shared Function GetEffectiveSeikyuRecordsJByServiceShuruiCode(strServiceShuruiCode As String, strTekiyoYM As String, queryKey As String, recordFilterCondition As Func(Of List(Of tani_cnt_seikyuRow), List(Of tani_cnt_seikyuRow))) As List(Of tani_cnt_seikyuRow)
        If mockFunctionForTanisuhyoSeikyuJByStringStringStringFunc Is Nothing Then
            Return tanisuhyoSeikyuJ.getEffectiveRecordsByServiceShuruiCode(strServiceShuruiCode, strTekiyoYM, queryKey, recordFilterCondition)
        Else
            Return mockFunctionForTanisuhyoSeikyuJByStringStringStringFunc.Invoke(strServiceShuruiCode, strTekiyoYM, queryKey, recordFilterCondition)
        End If
    End Function

    ''' <summary>
    ''' Shares mockFunctionForTanisuhyoSeikyuJByStringString with
    ''' GetEffectiveSeikyuRecordsJByServiceCode, so a delegate set for one also answers the other.
    ''' </summary>
    Public Shared Function GetSeikyuRecordsGroupJ(strServiceCode As String, strTekiyoYM As String) As List(Of tani_cnt_seikyuRow)
        If mockFunctionForTanisuhyoSeikyuJByStringString Is Nothing Then
            Return tanisuhyoSeikyuJ.getShisetsuKubunGroupRecords(strServiceCode, strTekiyoYM)
        Else
            Return mockFunctionForTanisuhyoSeikyuJByStringString.Invoke(strServiceCode, strTekiyoYM)
        End If
    End Function

    Public Shared Function GetEffectiveSeikyuRecordsKByServiceCode(strServiceCode As String, strTekiyoYM As String) As List(Of tani_cnt_hpshisetsu_seikyuRow)
        If mockFunctionForTanisuhyoSeikyuKByStringString Is Nothing Then
            Return tanisuhyoSeikyuK.getEffectiveRecordsByServiceCode(strServiceCode, strTekiyoYM)
        Else
            Return mockFunctionForTanisuhyoSeikyuKByStringString.Invoke(strServiceCode, strTekiyoYM)
        End If
    End Function

    ''' <summary>
    ''' K counterpart of the four-argument Seikyu lookup, with its own four-argument mock.
    ''' </summary>
    Public Shared Function GetEffectiveSeikyuRecordsKByServiceShuruiCode(strServiceShuruiCode As String, strTekiyoYM As String, queryKey As String, recordFilterCondition As Func(Of List(Of tani_cnt_hpshisetsu_seikyuRow), List(Of tani_cnt_hpshisetsu_seikyuRow))) As List(Of tani_cnt_hpshisetsu_seikyuRow)
        If mockFunctionForTanisuhyoSeikyuKByStringStringStringFunc Is Nothing Then
            Return tanisuhyoSeikyuK.getEffectiveRecordsByServiceShuruiCode(strServiceShuruiCode, strTekiyoYM, queryKey, recordFilterCondition)
        Else
            Return mockFunctionForTanisuhyoSeikyuKByStringStringStringFunc.Invoke(strServiceShuruiCode, strTekiyoYM, queryKey, recordFilterCondition)
        End If
    End Function

    ''' <summary>
    ''' Shares its mock with GetEffectiveSeikyuRecordsKByServiceCode, just as the J grouping call
    ''' shares the J delegate.
    ''' </summary>
    Public Shared Function GetSeikyuRecordsGroupK(strServiceCode As String, strTekiyoYM As String) As List(Of tani_cnt_hpshisetsu_seikyuRow)
        If mockFunctionForTanisuhyoSeikyuKByStringString Is Nothing Then
            Return tanisuhyoSeikyuK.getShisetsuKubunGroupRecords(strServiceCode, strTekiyoYM)
        Else
            Return mockFunctionForTanisuhyoSeikyuKByStringString.Invoke(strServiceCode, strTekiyoYM)
        End If
    End Function

    ''' <summary>
    ''' Backed by the service-code cache of the Kettei J wrapper.
    ''' </summary>
    Public Shared Function GetEffectiveKetteiRecordsJByServiceCode(strServiceCode As String, strTekiyoYM As String) As List(Of tani_cnt_ketteiRow)
        If mockFunctionForTanisuhyoKetteiJByStringString Is Nothing Then
            Return tanisuhyoKetteiJ.getEffectiveRecordsByServiceCode(strServiceCode, strTekiyoYM)
        Else
            Return mockFunctionForTanisuhyoKetteiJByStringString.Invoke(strServiceCode, strTekiyoYM)
        End If
    End Function

    ''' <summary>
    ''' The only entry point that uses the single-argument Kettei mock. The real path is uncached
    ''' and ignores the month.
    ''' </summary>
    Public Shared Function GetKetteiRecordsJByServiceCode(strServiceCode As String) As List(Of tani_cnt_ketteiRow)
        If mockFunctionForTanisuhyoKetteiJByString Is Nothing Then
            Return tanisuhyoKetteiJ.getRecordByServiceCode(strServiceCode)
        Else
            Return mockFunctionForTanisuhyoKetteiJByString.Invoke(strServiceCode)
        End If
    End Function

    ''' <summary>
    ''' Uses the same two-string delegate as GetEffectiveKetteiRecordsJByServiceCode, with the kind
    ''' code in the first argument, so the delegate receives both kinds of code.
    ''' </summary>
    Public Shared Function GetEffectiveKetteiRecordsJByServiceShuruiCode(strServiceShuruiCode As String, strTekiyoYM As String) As List(Of tani_cnt_ketteiRow)
        If mockFunctionForTanisuhyoKetteiJByStringString Is Nothing Then
            Return tanisuhyoKetteiJ.getEffectiveRecordsByServiceShuruiCode(strServiceShuruiCode, strTekiyoYM)
        Else
            Return mockFunctionForTanisuhyoKetteiJByStringString.Invoke(strServiceShuruiCode, strTekiyoYM)
        End If
    End Function

    ''' <summary>
    ''' Backed by the service-code cache of the Kettei K wrapper.
    ''' </summary>
    Public Shared Function GetEffectiveKetteiRecordsKByServiceCode(strServiceCode As String, strTekiyoYM As String) As List(Of tani_cnt_hpshisetsu_ketteiRow)
        If mockFunctionForTanisuhyoKetteiKByStringString Is Nothing Then
            Return tanisuhyoKetteiK.getEffectiveRecordsByServiceCode(strServiceCode, strTekiyoYM)
        Else
            Return mockFunctionForTanisuhyoKetteiKByStringString.Invoke(strServiceCode, strTekiyoYM)
        End If
    End Function

    ''' <summary>
    ''' Shares its delegate with GetEffectiveKetteiRecordsKByServiceCode, just as the J pair does.
    ''' </summary>
    Public Shared Function GetEffectiveKetteiRecordsKByServiceShuruiCode(strServiceShuruiCode As String, strTekiyoYM As String) As List(Of tani_cnt_hpshisetsu_ketteiRow)
        If mockFunctionForTanisuhyoKetteiKByStringString Is Nothing Then
            Return tanisuhyoKetteiK.getEffectiveRecordsByServiceShuruiCode(strServiceShuruiCode, strTekiyoYM)
        Else
            Return mockFunctionForTanisuhyoKetteiKByStringString.Invoke(strServiceShuruiCode, strTekiyoYM)
        End If
    End Function

    ''' <summary>
    ''' Has a Tanka-specific delegate of its own, and takes the two-argument base overload with
    ''' QUERY_KEY_NONE.
    ''' </summary>
    Public Shared Function GetEffectiveTankaRecordsJByServiceShuruiCode(strServiceShuruiCode As String, strTekiyoYM As String) As List(Of tankaRow)
        If mockFunctionForTanisuhyoTankaJByStringString Is Nothing Then
            Return tankahyoJ.getEffectiveRecordsByServiceShuruiCode(strServiceShuruiCode, strTekiyoYM)
        Else
            Return mockFunctionForTanisuhyoTankaJByStringString.Invoke(strServiceShuruiCode, strTekiyoYM)
        End If
    End Function

    ''' <summary>
    ''' K Tanka counterpart, with its own delegate.
    ''' </summary>
    Public Shared Function GetEffectiveTankaRecordsKByServiceShuruiCode(strServiceShuruiCode As String, strTekiyoYM As String) As List(Of tanka_hpshisetsuRow)
        If mockFunctionForTanisuhyoTankaKByStringString Is Nothing Then
            Return tankahyoK.getEffectiveRecordsByServiceShuruiCode(strServiceShuruiCode, strTekiyoYM)
        Else
            Return mockFunctionForTanisuhyoTankaKByStringString.Invoke(strServiceShuruiCode, strTekiyoYM)
        End If
    End Function

    ''' <summary>
    ''' All the single-argument existence checks share mockFunctionForBooleanByString: Seikyu or
    ''' Kettei, J or K, by kind code or by service code.
    ''' </summary>
    Public Shared Function CheckExistSeikyuJByServiceShuruiCode(strServiceShuruiCode As String) As Boolean
        If mockFunctionForBooleanByString Is Nothing Then
            Return tanisuhyoSeikyuJ.checkExistRecordsByServiceShuruiCode(strServiceShuruiCode)
        Else
            Return mockFunctionForBooleanByString.Invoke(strServiceShuruiCode)
        End If
    End Function

    ''' <summary>
    ''' All the dated existence checks share mockFunctionForBooleanByStringString.
    ''' </summary>
    Public Shared Function CheckExistEffectiveSeikyuJByServiceShuruiCode(strServiceShuruiCode As String, strTekiyoYM As String) As Boolean
        If mockFunctionForBooleanByStringString Is Nothing Then
            Return tanisuhyoSeikyuJ.checkExistEffectiveRecordsByServiceShuruiCode(strServiceShuruiCode, strTekiyoYM)
        Else
            Return mockFunctionForBooleanByStringString.Invoke(strServiceShuruiCode, strTekiyoYM)
        End If
    End Function
    ''' <summary>
    ''' Needs a six-character service code on the real path. Shorter codes give False without a
    ''' query.
    ''' </summary>
    Public Shared Function CheckExistSeikyuJByServiceCode(strServiceCode As String) As Boolean
        If mockFunctionForBooleanByString Is Nothing Then
            Return tanisuhyoSeikyuJ.checkExistRecordsByServiceCode(strServiceCode)
        Else
            Return mockFunctionForBooleanByString.Invoke(strServiceCode)
        End If
    End Function

    ''' <summary>
    ''' K Seikyu undated kind-code check. It needs at least two characters on the real path.
    ''' </summary>
    Public Shared Function CheckExistSeikyuKByServiceShuruiCode(strServiceShuruiCode As String) As Boolean
        If mockFunctionForBooleanByString Is Nothing Then
            Return tanisuhyoSeikyuK.checkExistRecordsByServiceShuruiCode(strServiceShuruiCode)
        Else
            Return mockFunctionForBooleanByString.Invoke(strServiceShuruiCode)
        End If
    End Function
    ''' <summary>
    ''' Dated K Seikyu check, cached per code and month.
    ''' </summary>
    Public Shared Function CheckExistEffectiveSeikyuKByServiceShuruiCode(strServiceShuruiCode As String, strTekiyoYM As String) As Boolean
        If mockFunctionForBooleanByStringString Is Nothing Then
            Return tanisuhyoSeikyuK.checkExistEffectiveRecordsByServiceShuruiCode(strServiceShuruiCode, strTekiyoYM)
        Else
            Return mockFunctionForBooleanByStringString.Invoke(strServiceShuruiCode, strTekiyoYM)
        End If
    End Function
    ''' <summary>
    ''' K Seikyu service-code check. It shares the Boolean mock with the kind-code checks.
    ''' </summary>
    Public Shared Function CheckExistSeikyuKByServiceCode(strServiceCode As String) As Boolean
        If mockFunctionForBooleanByString Is Nothing Then
            Return tanisuhyoSeikyuK.checkExistRecordsByServiceCode(strServiceCode)
        Else
            Return mockFunctionForBooleanByString.Invoke(strServiceCode)
        End If
    End Function

    ''' <summary>
    ''' Kettei J undated kind-code check.
    ''' </summary>
    Public Shared Function CheckExistKetteiJByServiceShuruiCode(strServiceShuruiCode As String) As Boolean
        If mockFunctionForBooleanByString Is Nothing Then
            Return tanisuhyoKetteiJ.checkExistRecordsByServiceShuruiCode(strServiceShuruiCode)
        Else
            Return mockFunctionForBooleanByString.Invoke(strServiceShuruiCode)
        End If
    End Function

    ''' <summary>
    ''' Kettei J dated check, with the same caching rules as the Seikyu ones.
    ''' </summary>
    Public Shared Function CheckExistEffectiveKetteiJByServiceShuruiCode(strServiceShuruiCode As String, strTekiyoYM As String) As Boolean
        If mockFunctionForBooleanByStringString Is Nothing Then
            Return tanisuhyoKetteiJ.checkExistEffectiveRecordsByServiceShuruiCode(strServiceShuruiCode, strTekiyoYM)
        Else
            Return mockFunctionForBooleanByStringString.Invoke(strServiceShuruiCode, strTekiyoYM)
        End If
    End Function

    ''' <summary>
    ''' Kettei J service-code check, which needs six characters.
    ''' </summary>
    Public Shared Function CheckExistKetteiJByServiceCode(strServiceCode As String) As Boolean
        If mockFunctionForBooleanByString Is Nothing Then
            Return tanisuhyoKetteiJ.checkExistRecordsByServiceCode(strServiceCode)
        Else
            Return mockFunctionForBooleanByString.Invoke(strServiceCode)
        End If
    End Function

    ''' <summary>
    ''' Kettei K undated kind-code check.
    ''' </summary>
    Public Shared Function CheckExistKetteiKByServiceShuruiCode(strServiceShuruiCode As String) As Boolean
        If mockFunctionForBooleanByString Is Nothing Then
            Return tanisuhyoKetteiK.checkExistRecordsByServiceShuruiCode(strServiceShuruiCode)
        Else
            Return mockFunctionForBooleanByString.Invoke(strServiceShuruiCode)
        End If
    End Function
    ''' <summary>
    ''' Kettei K dated check.
    ''' </summary>
    Public Shared Function CheckExistEffectiveKetteiKByServiceShuruiCode(strServiceShuruiCode As String, strTekiyoYM As String) As Boolean
        If mockFunctionForBooleanByStringString Is Nothing Then
            Return tanisuhyoKetteiK.checkExistEffectiveRecordsByServiceShuruiCode(strServiceShuruiCode, strTekiyoYM)
        Else
            Return mockFunctionForBooleanByStringString.Invoke(strServiceShuruiCode, strTekiyoYM)
        End If
    End Function

    ''' <summary>
    ''' Kettei K service-code check. It is the last user of the shared Boolean mock.
    ''' </summary>
    Public Shared Function CheckExistKetteiKByServiceCode(strServiceCode As String) As Boolean
        If mockFunctionForBooleanByString Is Nothing Then
            Return tanisuhyoKetteiK.checkExistRecordsByServiceCode(strServiceCode)
        Else
            Return mockFunctionForBooleanByString.Invoke(strServiceCode)
        End If
    End Function

    ''' <summary>
    ''' Public mutable shared delegates. Nothing selects the real path, and any code that assigns
    ''' one must reset it with InitializeAllMockFunction.
    ''' </summary>
    Public Shared mockFunctionForBooleanByString As Func(Of String, Boolean) = Nothing

    Public Shared mockFunctionForTanisuhyoKetteiJByString As Func(Of String, List(Of tani_cnt_ketteiRow)) = Nothing

    Public Shared mockFunctionForBooleanByStringString As Func(Of String, String, Boolean) = Nothing

    ''' <summary>
    ''' The two-string record mocks, one per row type. A single delegate may answer several entry
    ''' points that share its row type.
    ''' </summary>
    Public Shared mockFunctionForTanisuhyoSeikyuJByStringString As Func(Of String, String, List(Of tani_cnt_seikyuRow)) = Nothing
    Public Shared mockFunctionForTanisuhyoSeikyuKByStringString As Func(Of String, String, List(Of tani_cnt_hpshisetsu_seikyuRow)) = Nothing
    Public Shared mockFunctionForTanisuhyoKetteiJByStringString As Func(Of String, String, List(Of tani_cnt_ketteiRow)) = Nothing
    Public Shared mockFunctionForTanisuhyoKetteiKByStringString As Func(Of String, String, List(Of tani_cnt_hpshisetsu_ketteiRow)) = Nothing
    Public Shared mockFunctionForTanisuhyoTankaJByStringString As Func(Of String, String, List(Of tankaRow)) = Nothing
    Public Shared mockFunctionForTanisuhyoTankaKByStringString As Func(Of String, String, List(Of tanka_hpshisetsuRow)) = Nothing

    ''' <summary>
    ''' The four-argument mocks receive the query key and the filter as well, mirroring the real
    ''' kind-code lookup.
    ''' </summary>
    Public Shared mockFunctionForTanisuhyoSeikyuJByStringStringStringFunc As Func(Of String, String, String, Func(Of List(Of tani_cnt_seikyuRow), List(Of tani_cnt_seikyuRow)), List(Of tani_cnt_seikyuRow)) = Nothing
    Public Shared mockFunctionForTanisuhyoSeikyuKByStringStringStringFunc As Func(Of String, String, String, Func(Of List(Of tani_cnt_hpshisetsu_seikyuRow), List(Of tani_cnt_hpshisetsu_seikyuRow)), List(Of tani_cnt_hpshisetsu_seikyuRow)) = Nothing

    ''' <summary>
    ''' Month-slot sentinel for undated existence keys. It is not a yyyyMM string, so it cannot
    ''' collide with a dated key.
    ''' </summary>
    Public Shared ReadOnly TEKIYOU_YM_KEY_NONE As String = "TEKIYOU_YM_KEY_NONE"
    ''' <summary>
    ''' Default query key. The base class sends it to the plain fill, and the existence caches use
    ''' it for every entry.
    ''' </summary>
    Public Shared ReadOnly QUERY_KEY_NONE As String = "QUERY_KEY_NONE"
    ''' <summary>
    ''' No Select Case here lists this key, so it takes the plain kind-code fill while still getting
    ''' its own cache entry.
    ''' </summary>
    Public Shared ReadOnly QUERY_KEY_TANISUHYO_TOTSUGO_PS88 As String = "QUERY_KEY_TANISUHYO_TOTSUGO_PS88"
    Public Shared ReadOnly QUERY_KEY_TANISUHYO_TOTSUGO_PS90_J As String = "QUERY_KEY_TANISUHYO_TOTSUGO_PS90_J"
    Public Shared ReadOnly QUERY_KEY_TANISUHYO_TOTSUGO_PS90_K As String = "QUERY_KEY_TANISUHYO_TOTSUGO_PS90_K"
    ''' <summary>
    ''' The PT26 keys are not in any dispatch either, so they use the plain fill, each with its own
    ''' cache slot.
    ''' </summary>
    Public Shared ReadOnly QUERY_KEY_TANISUHYO_TOTSUGO_PT26_J_01 As String = "QUERY_KEY_TANISUHYO_TOTSUGO_PT26_J_01"
    Public Shared ReadOnly QUERY_KEY_TANISUHYO_TOTSUGO_PT26_J_02 As String = "QUERY_KEY_TANISUHYO_TOTSUGO_PT26_J_02"
    Public Shared ReadOnly QUERY_KEY_TANISUHYO_TOTSUGO_PT26_K As String = "QUERY_KEY_TANISUHYO_TOTSUGO_PT26_K"
    ''' <summary>
    ''' The PT27 pair reaches the query-aware fill. Only the Seikyu wrappers map them to
    ''' FillBySrvKindCDYMHomonshienTokuKasanKbn, and the rest take the plain query.
    ''' </summary>
    Public Shared ReadOnly QUERY_KEY_TANISUHYO_TOTSUGO_PT27_J As String = "QUERY_KEY_TANISUHYO_TOTSUGO_PT27_J"
    Public Shared ReadOnly QUERY_KEY_TANISUHYO_TOTSUGO_PT27_K As String = "QUERY_KEY_TANISUHYO_TOTSUGO_PT27_K"
    ''' <summary>
    ''' The PT80 keys reach the query-aware fill. Only the K Seikyu wrapper handles
    ''' SANTEI_KAISU_MAX, mapping it to the same query as PT80_K.
    ''' </summary>
    Public Shared ReadOnly QUERY_KEY_TANISUHYO_TOTSUGO_PT80_J As String = "QUERY_KEY_TANISUHYO_TOTSUGO_PT80_J"
    Public Shared ReadOnly QUERY_KEY_TANISUHYO_TOTSUGO_PT80_K As String = "QUERY_KEY_TANISUHYO_TOTSUGO_PT80_K"
    Public Shared ReadOnly QUERY_KEY_TANISUHYO_TOTSUGO_PT80_K_SANTEI_KAISU_MAX As String = "QUERY_KEY_TANISUHYO_TOTSUGO_PT80_K_SANTEI_KAISU_MAX"
    ''' <summary>
    ''' Not dispatched, so it takes the plain fill path.
    ''' </summary>
    Public Shared ReadOnly QUERY_KEY_TANISUHYO_TOTSUGO_PU05 As String = "QUERY_KEY_TANISUHYO_TOTSUGO_PU05"
    ''' <summary>
    ''' Takes the plain fill path. It sits beside the filter below that has the matching name.
    ''' </summary>
    Public Shared ReadOnly QUERY_KEY_TANISUHYO_TOTSUGO_TAIKEN_RIYOU_1 As String = "QUERY_KEY_TANISUHYO_TOTSUGO_TAIKEN_RIYOU_1" ' 体験利用1の集約
    ''' <summary>
    ''' Keeps rows whose taiken_riyo_syubetsu is "1", orders them by kind, item and descending
    ''' rireki_no, and returns at most the first. A Nothing field never matches under String.Equals.
    ''' The field is Shared but not ReadOnly, so it can be reassigned.
    ''' </summary>
    Public Shared QUERY_TANISUHYO_TOTSUGO_TAIKEN_RIYOU_1 As Func(Of List(Of tani_cnt_seikyuRow), List(Of tani_cnt_seikyuRow)) =
        Function(allResults) (From seikyu In allResults
                             Where String.Equals(seikyu.taiken_riyo_syubetsu, "1")
                             Order By seikyu.srv_kindcd, seikyu.srv_komoku_cd, seikyu.rireki_no Descending).Take(1).ToList
    Public Shared ReadOnly QUERY_KEY_TANISUHYO_TOTSUGO_TAIKEN_RIYOU_2 As String = "QUERY_KEY_TANISUHYO_TOTSUGO_TAIKEN_RIYOU_2" ' 体験利用2の集約
    ''' <summary>
    ''' Same shape as the filter above, but it keeps rows whose taiken_riyo_syubetsu is "4". The
    ''' result is a list of zero or one row.
    ''' </summary>
    Public Shared QUERY_TANISUHYO_TOTSUGO_TAIKEN_RIYOU_2 As Func(Of List(Of tani_cnt_seikyuRow), List(Of tani_cnt_seikyuRow)) =
            Function(allResults) (From seikyu In allResults
                                  Where String.Equals(seikyu.taiken_riyo_syubetsu, "4")
                                  Order By seikyu.srv_kindcd, seikyu.srv_komoku_cd, seikyu.rireki_no Descending).Take(1).ToList
    ''' <summary>
    ''' The TS066 pair reaches the query-aware fill. Only the Seikyu wrappers map them to
    ''' FillBySrvKindCDYMCovid19 with the fixed "2" argument.
    ''' </summary>
    Public Shared ReadOnly QUERY_KEY_TANISUHYO_TOTSUGO_TS066_J As String = "QUERY_KEY_TANISUHYO_TOTSUGO_TS066_J"
    Public Shared ReadOnly QUERY_KEY_TANISUHYO_TOTSUGO_TS066_K As String = "QUERY_KEY_TANISUHYO_TOTSUGO_TS066_K"

End Class
