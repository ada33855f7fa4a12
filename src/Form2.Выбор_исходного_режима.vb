' Picks one of three calculation regimes by comparing the length l with three threshold values
' built from the Q, V, E, a and temperature arguments. REZHIMMON first computes the thresholds.
' Then, depending on which of them are NaN and how they are ordered, it writes a temperature, a V,
' a Q and a Russian regime label into its ByRef outputs. The selection runs twice, first with
' Double.IsNaN and then with the text form of each value. Outputs that no branch sets keep the
' values the caller passed in.
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports System.Data.SqlServerCe


Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    Public Sub REZHIMMON(ByVal Qср As Double, ByVal V1 As Double, ByVal Q_ As Double, ByVal Eупр As Double, ByVal a As Double, ByVal tср As Double, ByVal tmin As Double, ByVal tras As Double,
                        ByVal V100 As Double, ByVal l As Double, ByRef tr1 As Double, ByRef Vr1 As Double, ByRef Qr1 As Double, ByRef REZHIM1 As String)

        Dim lcr_min_t, lcr_max_Q, lcr_max_t As Double

        ' Zero stays in place only if a formula throws. Invalid arithmetic on Double gives NaN or
        ' Infinity rather than an exception, so NaN is the usual failure value.
        lcr_min_t = 0
        lcr_max_Q = 0
        lcr_max_t = 0

        'минимальная температура расчетов
        Try
            ' If the radicand is negative, Math.Sqrt returns NaN; this is what the NaN branches
            ' below test for. When Qср equals Q_, the denominator 1 - 1 is zero, so the result is
            ' Infinity or NaN.
            lcr_min_t = 2 * Qср / V1 * Math.Sqrt(6 * ((Qср - Q_) / Eупр + a * (tср - tmin)) / (1 - (Qср / Q_) ^ 2))
        Catch ex As Exception
        End Try

        'максимальная нагрузка
        Try
            ' When V100 equals V1, the denominator (V100/V1)^2 - 1 is zero and the result becomes
            ' infinite or NaN instead of raising an error.
            lcr_max_Q = 4.9 * Q_ / V1 * Math.Sqrt(a * (tras - tmin) / ((V100 / V1) ^ 2 - 1))
        Catch ex As Exception
        End Try

        'средняя температура расчетов
        Try
            lcr_max_t = 4.9 * Q_ / V1 * Math.Sqrt(((Q_ - Qср) / Eупр + a * (tras - tср)) / ((V100 / V1) ^ 2 - (Q_ / Qср) ^ 2))
        Catch ex As Exception
        End Try

        Try

            ' Needs all three thresholds to be numbers. If only lcr_max_Q is NaN, none of the
            ' blocks below assign anything.
            If Double.IsNaN(lcr_min_t) = False And Double.IsNaN(lcr_max_Q) = False And Double.IsNaN(lcr_max_t) = False Then

                ' Descending order (lcr_min_t > lcr_max_Q > lcr_max_t): only lcr_max_Q separates
                ' the regimes. Example: 100, 80, 60 with l = 90 gives tras, V100, Q_; with l = 70
                ' the next test gives tmin, V1, Q_. The comparisons are strict, so l equal to a
                ' threshold matches nothing.
                If lcr_min_t > lcr_max_Q And lcr_max_Q > lcr_max_t And l > lcr_max_Q Then
                    tr1 = tras
                    Vr1 = V100
                    Qr1 = Q_
                    REZHIM1 = "максимальной нагрузки"
                End If

                If lcr_min_t > lcr_max_Q And lcr_max_Q > lcr_max_t And l < lcr_max_Q Then
                    tr1 = tmin
                    Vr1 = V1
                    Qr1 = Q_
                    REZHIM1 = "минимальной t"
                End If

                ' Ascending order (lcr_min_t < lcr_max_Q < lcr_max_t): lcr_max_Q is skipped and l
                ' is placed against lcr_min_t and lcr_max_t. Example: 60, 80, 100 with l = 50
                ' gives minimum t, l = 70 gives average t with Qср, and l = 120 gives maximum
                ' load. Mixed orders match none of these tests.
                If lcr_min_t < lcr_max_Q And lcr_max_Q < lcr_max_t And l < lcr_min_t Then
                    tr1 = tmin
                    Vr1 = V1
                    Qr1 = Q_
                    REZHIM1 = "минимальной t"
                End If

                If lcr_min_t < lcr_max_Q And lcr_max_Q < lcr_max_t And l > lcr_min_t And l < lcr_max_t Then
                    tr1 = tср
                    Vr1 = V1
                    Qr1 = Qср
                    REZHIM1 = "среднегодовой t"
                End If

                If lcr_min_t < lcr_max_Q And lcr_max_Q < lcr_max_t And l > lcr_max_t Then
                    tr1 = tras
                    Vr1 = V100
                    Qr1 = Q_
                    REZHIM1 = "максимальной нагрузки"
                End If

            End If

            '======================================================================================================================

            If Double.IsNaN(lcr_min_t) = True And Double.IsNaN(lcr_max_t) = False Then

                ' With lcr_min_t unavailable, lcr_max_t alone splits maximum load from the
                ' average-temperature regime, and lcr_max_Q is ignored.
                If l > lcr_max_t Then
                    tr1 = tras
                    Vr1 = V100
                    Qr1 = Q_
                    REZHIM1 = "максимальной нагрузки"
                End If

                If l < lcr_max_t Then
                    tr1 = tср
                    Vr1 = V1
                    Qr1 = Qср
                    REZHIM1 = "среднегодовой t"
                End If

            End If

            '===========================================================================

            If Double.IsNaN(lcr_min_t) = False And Double.IsNaN(lcr_max_t) = True Then

                ' With lcr_max_t unavailable, lcr_min_t alone splits the average-temperature
                ' regime from minimum temperature.
                If l > lcr_min_t Then
                    tr1 = tср
                    Vr1 = V1
                    Qr1 = Qср
                    REZHIM1 = "среднегодовой t"
                End If

                If l < lcr_min_t Then
                    tr1 = tmin
                    Vr1 = V1
                    Qr1 = Q_
                    REZHIM1 = "минимальной t"
                End If

            End If

            '==============================================================================

            If Double.IsNaN(lcr_min_t) = True And Double.IsNaN(lcr_max_t) = True Then

                ' Both thresholds are unusable, so the average-temperature regime is chosen
                ' whatever l is.
                tr1 = tср
                Vr1 = V1
                Qr1 = Qср
                REZHIM1 = "среднегодовой t"

            End If

            ' Repeats the whole selection, testing the string form of each value instead of IsNaN.
            ' Every branch writes the same outputs as its counterpart above, so wherever both sets
            ' match, the result is unchanged.
            If CStr(lcr_min_t) <> "NaN" And CStr(lcr_max_Q) <> "NaN" And CStr(lcr_max_t) <> "NaN" Then
                If lcr_min_t > lcr_max_Q And lcr_max_Q > lcr_max_t And l > lcr_max_Q Then
                    tr1 = tras
                    Vr1 = V100
                    Qr1 = Q_
                    REZHIM1 = "максимальной нагрузки"
                End If

                If lcr_min_t > lcr_max_Q And lcr_max_Q > lcr_max_t And l < lcr_max_Q Then
                    tr1 = tmin
                    Vr1 = V1
                    Qr1 = Q_
                    REZHIM1 = "минимальной t"
                End If

                If lcr_min_t < lcr_max_Q And lcr_max_Q < lcr_max_t And l < lcr_min_t Then
                    tr1 = tmin
                    Vr1 = V1
                    Qr1 = Q_
                    REZHIM1 = "минимальной t"
                End If

                If lcr_min_t < lcr_max_Q And lcr_max_Q < lcr_max_t And l > lcr_min_t And l < lcr_max_t Then
                    tr1 = tср
                    Vr1 = V1
                    Qr1 = Qср
                    REZHIM1 = "среднегодовой t"
                End If

                If lcr_min_t < lcr_max_Q And lcr_max_Q < lcr_max_t And l > lcr_max_t Then
                    tr1 = tras
                    Vr1 = V100
                    Qr1 = Q_
                    REZHIM1 = "максимальной нагрузки"
                End If
            End If

            '======================================================================================================================

            If CStr(lcr_min_t) = "NaN" And CStr(lcr_max_t) <> "NaN" Then

                If l > lcr_max_t Then
                    tr1 = tras
                    Vr1 = V100
                    Qr1 = Q_
                    REZHIM1 = "максимальной нагрузки"
                End If

                If l < lcr_max_t Then
                    tr1 = tср
                    Vr1 = V1
                    Qr1 = Qср
                    REZHIM1 = "среднегодовой t"
                End If

            End If

            '===========================================================================

            If CStr(lcr_min_t) <> "NaN" And CStr(lcr_max_t) = "NaN" Then

                If l > lcr_min_t Then
                    tr1 = tср
                    Vr1 = V1
                    Qr1 = Qср
                    REZHIM1 = "среднегодовой t"
                End If

                If l < lcr_min_t Then
                    tr1 = tmin
                    Vr1 = V1
                    Qr1 = Q_
                    REZHIM1 = "минимальной t"
                End If

            End If

            '==============================================================================

            If CStr(lcr_min_t) = "NaN" And CStr(lcr_max_t) = "NaN" Then

                tr1 = tср
                Vr1 = V1
                Qr1 = Qср
                REZHIM1 = "среднегодовой t"

            End If

        Catch ex As Exception

        End Try

    End Sub

End Class
