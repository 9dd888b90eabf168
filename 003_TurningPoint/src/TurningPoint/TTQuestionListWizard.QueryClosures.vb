Imports Turning.TTSessionLibrary

Namespace TurningPoint

    Partial Friend Class TTQuestionListWizard
        Inherits UserControl

        Partial Friend NotInheritable Class ak

            ''' <summary>
            ''' Builds the join key for a list-side tag. A VB anonymous type with Key fields
            ''' compares by value, so two keys match when the lowercased Source and the Text are
            ''' both equal, and Text keeps its case. Each selector pair below follows this shape.
            ''' Both sides of a pair must yield the same fields in the same order, or no key will
            ''' ever be equal.
            ''' </summary>
            Friend Function le(stdDiffL As TTStandard) As Object
                Return New With {Key .Key0 = stdDiffL.Source.ToLower(), Key .Key1 = stdDiffL.Text}
            End Function

            Friend Function lf(stdDiffQ As TTStandard) As Object
                Return New With {Key .Key0 = stdDiffQ.Source.ToLower(), Key .Key1 = stdDiffQ.Text}
            End Function

            ''' <summary>
            ''' Result selector that pairs the matched tags. The fields take the parameter names,
            ''' which the filters read as stdDiffL and stdDiffQ.
            ''' </summary>
            Friend Function lg(stdDiffL As TTStandard, stdDiffQ As TTStandard) As Object
                Return New With {stdDiffL, stdDiffQ}
            End Function

            ''' <summary>
            ''' The parameter is Object, so a.stdDiffL is bound late at run time. Renaming a field
            ''' in the result selector fails only when this runs, not at compile time.
            ''' </summary>
            Friend Function lh(a As Object) As Boolean
                Return a.stdDiffL.Source = "difficulty"
            End Function

            Friend Function li(stdDiffL As TTStandard) As Object
                Return New With {Key .Key0 = stdDiffL.Source.ToLower(), Key .Key1 = stdDiffL.Text}
            End Function

            Friend Function lj(stdDiffQ As TTStandard) As Object
                Return New With {Key .Key0 = stdDiffQ.Source.ToLower(), Key .Key1 = stdDiffQ.Text}
            End Function

            Friend Function lk(stdDiffL As TTStandard, stdDiffQ As TTStandard) As Object
                Return New With {stdDiffL, stdDiffQ}
            End Function

            Friend Function ll(a As Object) As Boolean
                Return a.stdDiffL.Source = "reference"
            End Function

            Friend Function lm(stdDiffL As TTStandard) As Object
                Return New With {Key .Key0 = stdDiffL.Source.ToLower(), Key .Key1 = stdDiffL.Text}
            End Function

            Friend Function ln(stdDiffQ As TTStandard) As Object
                Return New With {Key .Key0 = stdDiffQ.Source.ToLower(), Key .Key1 = stdDiffQ.Text}
            End Function

            Friend Function lo(stdDiffL As TTStandard, stdDiffQ As TTStandard) As Object
                Return New With {stdDiffL, stdDiffQ}
            End Function

            Friend Function lp(a As Object) As Boolean
                Return a.stdDiffL.Source = "learningobjective"
            End Function

            Friend Function lq(stdDiffL As TTStandard) As Object
                Return New With {Key .Key0 = stdDiffL.Source.ToLower(), Key .Key1 = stdDiffL.Text}
            End Function

            Friend Function lr(stdDiffQ As TTStandard) As Object
                Return New With {Key .Key0 = stdDiffQ.Source.ToLower(), Key .Key1 = stdDiffQ.Text}
            End Function

            Friend Function ls(stdDiffL As TTStandard, stdDiffQ As TTStandard) As Object
                Return New With {stdDiffL, stdDiffQ}
            End Function

            Friend Function lt(a As Object) As Boolean
                Return a.stdDiffL.Source = "nationalstandard"
            End Function

            Friend Function lu(stdDiffL As TTStandard) As Object
                ' State standards add State to the key, so the same text under two states gives
                ' two different keys and does not match.
                Return New With {Key .Key0 = stdDiffL.Source.ToLower(), Key .Key1 = stdDiffL.Text, Key .Key2 = stdDiffL.State}
            End Function

            Friend Function lv(stdDiffQ As TTStandard) As Object
                Return New With {Key .Key0 = stdDiffQ.Source.ToLower(), Key .Key1 = stdDiffQ.Text, Key .Key2 = stdDiffQ.State}
            End Function

            Friend Function lw(stdDiffL As TTStandard, stdDiffQ As TTStandard) As Object
                Return New With {stdDiffL, stdDiffQ}
            End Function

            Friend Function lx(a As Object) As Boolean
                ' And evaluates both sides even when the source test is false. State is part of
                ' the join key, so it is equal on both tags and checking stdDiffQ covers both.
                ' Only tags for the user's state from settings pass.
                Return a.stdDiffL.Source = "statestandard" And a.stdDiffQ.State = Common.g_oSettings.UserState
            End Function

            Friend Function ly(stdDiffL As TTStandard) As Object
                Return New With {Key .Key0 = stdDiffL.Source.ToLower(), Key .Key1 = stdDiffL.Text}
            End Function

            Friend Function lz(stdDiffQ As TTStandard) As Object
                Return New With {Key .Key0 = stdDiffQ.Source.ToLower(), Key .Key1 = stdDiffQ.Text}
            End Function

            Friend Function ma(stdDiffL As TTStandard, stdDiffQ As TTStandard) As Object
                Return New With {stdDiffL, stdDiffQ}
            End Function

            Friend Function mb(a As Object) As Boolean
                Return a.stdDiffL.Source = "localstandard"
            End Function

            Friend Function mc(stdDiffL As TTStandard) As Object
                Return New With {Key .Key0 = stdDiffL.Source.ToLower(), Key .Key1 = stdDiffL.Text}
            End Function

            Friend Function md(stdDiffQ As TTStandard) As Object
                Return New With {Key .Key0 = stdDiffQ.Source.ToLower(), Key .Key1 = stdDiffQ.Text}
            End Function

            Friend Function [me](stdDiffL As TTStandard, stdDiffQ As TTStandard) As Object
                Return New With {stdDiffL, stdDiffQ}
            End Function

            Friend Function mf(a As Object) As Boolean
                Return a.stdDiffL.Source = "topic"
            End Function

            Friend Function mg(stdDiffL As TTStandard) As Object
                Return New With {Key .Key0 = stdDiffL.Source.ToLower(), Key .Key1 = stdDiffL.Text}
            End Function

            Friend Function mh(stdDiffQ As TTStandard) As Object
                Return New With {Key .Key0 = stdDiffQ.Source.ToLower(), Key .Key1 = stdDiffQ.Text}
            End Function

            Friend Function mi(stdDiffL As TTStandard, stdDiffQ As TTStandard) As Object
                Return New With {stdDiffL, stdDiffQ}
            End Function

            Friend Function mj(a As Object) As Boolean
                Return a.stdDiffL.Source = "keywords"
            End Function

            Friend Function mk(stdDiffL As TTStandard) As Object
                Return New With {Key .Key0 = stdDiffL.Source.ToLower(), Key .Key1 = stdDiffL.Text}
            End Function

            Friend Function ml(stdDiffQ As TTStandard) As Object
                Return New With {Key .Key0 = stdDiffQ.Source.ToLower(), Key .Key1 = stdDiffQ.Text}
            End Function

            Friend Function mm(stdDiffL As TTStandard, stdDiffQ As TTStandard) As Object
                Return New With {stdDiffL, stdDiffQ}
            End Function

            Friend Function mn(a As Object) As Boolean
                Return a.stdDiffL.Source = "miscellaneous"
            End Function

            Friend Function mo(stdDiffL As TTStandard) As Object
                Return New With {Key .Key0 = stdDiffL.Source.ToLower(), Key .Key1 = stdDiffL.Text}
            End Function

            Friend Function mp(stdDiffQ As TTStandard) As Object
                Return New With {Key .Key0 = stdDiffQ.Source.ToLower(), Key .Key1 = stdDiffQ.Text}
            End Function

            Friend Function mq(stdDiffL As TTStandard, stdDiffQ As TTStandard) As Object
                Return New With {stdDiffL, stdDiffQ}
            End Function

            Friend Function mr(a As Object) As Boolean
                Return a.stdDiffL.Source = "notes"
            End Function

            Friend Function ms(stdDiffL As TTStandard) As Object
                Return New With {Key .Key0 = stdDiffL.Source.ToLower(), Key .Key1 = stdDiffL.Text}
            End Function

            Friend Function mt(stdDiffQ As TTStandard) As Object
                Return New With {Key .Key0 = stdDiffQ.Source.ToLower(), Key .Key1 = stdDiffQ.Text}
            End Function

            Friend Function mu(stdDiffL As TTStandard, stdDiffQ As TTStandard) As Object
                Return New With {stdDiffL, stdDiffQ}
            End Function

            Friend Function mv(a As Object) As Boolean
                Return a.stdDiffL.Source = "otherstandard"
            End Function

            ''' <summary>
            ''' Projects each tag to its display text.
            ''' </summary>
            Friend Function mw(a As TTStandard) As String
                Return a.Text
            End Function

        End Class

        ''' <summary>
        ''' Holds the session captured for a SourceID lookup.
        ''' </summary>
        Friend NotInheritable Class al

            Public mx As TTSession

            ''' <summary>
            ''' Copies the captured session from arg0. When arg0 is Nothing, mx stays Nothing until
            ''' it is assigned.
            ''' </summary>
            Public Sub New(arg0 As al)
                If arg0 IsNot Nothing Then
                    Me.mx = arg0.mx
                End If
            End Sub

            ''' <summary>
            ''' mx must be set before this runs, or reading its SourceID throws a
            ''' NullReferenceException. Sessions match on SourceID alone.
            ''' </summary>
            Friend Function my(a As TTSession) As Boolean
                Return a.SourceID = mx.SourceID
            End Function

        End Class

        ''' <summary>
        ''' Holds the chosen category object that tags are filtered by.
        ''' </summary>
        Friend NotInheritable Class am

            Public mz As Object

            Public Sub New(arg0 As am)
                If arg0 IsNot Nothing Then
                    Me.mz = arg0.mz
                End If
            End Sub

            ''' <summary>
            ''' mz.tag is read late-bound, so any object with a tag member works here. Source is
            ''' lowercased before the compare, so only a lowercase tag value can match.
            ''' </summary>
            Friend Function na(std As TTStandard) As Boolean
                Return std.Source.ToLower() = mz.tag
            End Function

        End Class

    End Class

End Namespace
