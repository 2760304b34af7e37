' Turns a flat list of numbered result rows into per-part, per-layer weight tables, derives
' per-item sums from them, and writes everything into the grids List20 and List21. ErgebnisAusgabe
' decodes each row's item number from _firstCounts against a chain of form-level range edges
' (_stepCount, _sampleStart, _sampleCount, _dataOffset, _levelCount, _groupCount, _rowOffset,
' _columnOffset, _maxValue, _rangeStart, _rangeEnd). It then stores the paired value in
' _cubeWeights or a local array at [part, layer, position]. _cubeWeights and _isSelected are form
' fields, so they keep their contents after the call. Grid filling happens between BeginUpdate and
' EndUpdate, and bild3d and InitializeGridLayouts run only after both grids are complete.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class DiagramForm
	Inherits System.Windows.Forms.Form

#Region "Table_Output"
	''' <summary>
	''' The arrays are indexed from 1 for part (1..2) and layer (1..3), and position runs 0..24, so
	''' ColumnCount must not exceed 2, LayerCount 3 and ItemLimit 24; a decoded position outside
	''' 0..24 raises an index error. Only the sample range writes position 0.
	''' </summary>
	Sub ErgebnisAusgabe()
		Dim rowIndex, col, part, item, layer, position, layerIndex As Integer
		Dim ix, iy, iz As Integer
		Dim line As String
		' baseWeights gets one value per part and layer at position 0 from the sample range, and
		' per-item values at positions 1 and up from the data-offset range.
		Dim baseWeights(2, 3, 24) As Single
		Dim offsets(2, 24) As Single
		Dim rangeWeights(2, 3, 24) As Single
		Dim overrideWeights(2, 3, 24) As Single
		' Per part and item, gainSums and coefficientSums hold the layer-weighted totals computed
		' after decoding; both are zero until then.
		Dim gainSums(2, 24) As Single
		Dim coefficientSums(2, 24) As Single
		' limits(p) is the last item number of part p's block, and bounds(p, l) is the last item
		' number of layer l inside that block; each range branch rewrites them for its own base
		' offset.
		Dim limits(2) As Integer
		Dim bounds(2, 3) As Integer
		Dim maxWeight As Single

		' _cubeWeights is a form field, so it is cleared here; otherwise values from an earlier
		' call would survive for items that are absent this time. The local arrays start at zero
		' on each call.
		For ix = 0 To 2
			For iy = 0 To 3
				For iz = 0 To 24
					_cubeWeights(ix, iy, iz) = 0
				Next iz
			Next iy
		Next ix

		' Redraw of both grids stays suspended until the EndUpdate calls at the end, so the many
		' AddItem and style changes are not painted one by one; the two calls must stay paired.
		List20.BeginUpdate()
		List21.BeginUpdate()

		With List20
			' One key column plus two per layer, with the client width split evenly. Example:
			' LayerCount 3 gives 7 columns, and a 700-pixel client gives each column a width of
			' 100.
			.Cols.Count = 1 + LayerCount * 2
			For col = 0 To .Cols.Count - 1
				.Cols(col).TextAlign = TextAlignEnum.CenterCenter
				.Cols(col).TextAlignFixed = TextAlignEnum.CenterCenter
				.Cols(col).Width = CInt(.ClientSize.Width / .Cols.Count)
			Next col
		End With

		With List21
			.Cols.Count = 1 + LayerCount * 2
			For col = 0 To .Cols.Count - 1
				.Cols(col).TextAlign = TextAlignEnum.CenterCenter
				.Cols(col).TextAlignFixed = TextAlignEnum.CenterCenter
				.Cols(col).Width = CInt(.ClientSize.Width / .Cols.Count)
			Next col
		End With

		For ix = 0 To 2
			limits(ix) = 0
			For iy = 1 To 3
				bounds(ix, iy) = 0
			Next iy
		Next ix

		' _isSelected stays False unless some override weight decoded below is greater than zero.
		_isSelected = False

		' Each row's item number comes from _firstCounts(rowIndex), and its value is read one row
		' further down, from _sampleValues(rowIndex + 1, 1).
		For rowIndex = 1 To _rowCount
			item = _firstCounts(rowIndex)

			' These step-range edges are recomputed on every row because the later branches
			' overwrite limits and bounds. With ColumnCount 1, the part-2 bounds stay zero, so
			' items past part 1 match no case and are dropped.
			limits(1) = LayerCount * ItemLimit
			bounds(1, 1) = ItemLimit
			bounds(1, 2) = 2 * ItemLimit
			bounds(1, 3) = 3 * ItemLimit
			If ColumnCount > 1 Then
				limits(2) = ColumnCount * LayerCount * ItemLimit
				bounds(2, 1) = limits(1) + ItemLimit
				bounds(2, 2) = limits(1) + 2 * ItemLimit
				bounds(2, 3) = limits(1) + 3 * ItemLimit
			End If

			' Step range, stored in _cubeWeights. Example: ItemLimit 10 and LayerCount 2 give
			' items 1..10 as part 1 layer 1 and 11..20 as layer 2, so limits(1) is 20 and item 23
			' becomes part 2, layer 1, position 3. When a layer test fails because LayerCount is
			' too small, the item falls through to the part-2 cases instead.
			If item <= _stepCount Then
				If item <= bounds(1, 1) Then
					part = 1
					layer = 1
					position = item
					_cubeWeights(part, layer, position) = CSng(_sampleValues(rowIndex + 1, 1))
				ElseIf item <= bounds(1, 2) And LayerCount > 1 Then
					part = 1
					layer = 2
					position = item - ItemLimit
					_cubeWeights(part, layer, position) = CSng(_sampleValues(rowIndex + 1, 1))
				ElseIf item <= bounds(1, 3) And LayerCount > 2 Then
					part = 1
					layer = 3
					position = item - 2 * ItemLimit
					_cubeWeights(part, layer, position) = CSng(_sampleValues(rowIndex + 1, 1))
				ElseIf item <= bounds(2, 1) Then
					part = 2
					layer = 1
					position = item - limits(1)
					_cubeWeights(part, layer, position) = CSng(_sampleValues(rowIndex + 1, 1))
				ElseIf item <= bounds(2, 2) And LayerCount > 1 Then
					part = 2
					layer = 2
					position = item - limits(1) - ItemLimit
					_cubeWeights(part, layer, position) = CSng(_sampleValues(rowIndex + 1, 1))
				ElseIf item <= bounds(2, 3) And LayerCount > 2 Then
					part = 2
					layer = 3
					position = item - limits(1) - 2 * ItemLimit
					_cubeWeights(part, layer, position) = CSng(_sampleValues(rowIndex + 1, 1))
				End If

			ElseIf item >= _sampleStart And item <= _sampleCount Then
				For ix = 1 To 2
					limits(ix) = 0
					For iy = 1 To 3
						bounds(ix, iy) = 0
					Next iy
				Next ix
				limits(1) = _stepCount + LayerCount
				bounds(1, 1) = _stepCount + 1
				bounds(1, 2) = _stepCount + 2
				bounds(1, 3) = _stepCount + 3
				If ColumnCount > 1 Then
					limits(2) = limits(1) + LayerCount
					bounds(2, 1) = limits(1) + 1
					bounds(2, 2) = limits(1) + 2
					bounds(2, 3) = limits(1) + 3
				End If

				If item <= bounds(1, 1) Then
					part = 1
					layer = 1
					position = 0
					baseWeights(part, layer, position) = CSng(_sampleValues(rowIndex + 1, 1))
				ElseIf item <= bounds(1, 2) And LayerCount > 1 Then
					part = 1
					layer = 2
					position = 0
					baseWeights(part, layer, position) = CSng(_sampleValues(rowIndex + 1, 1))
				ElseIf item <= bounds(1, 3) And LayerCount > 2 Then
					part = 1
					layer = 3
					position = 0
					baseWeights(part, layer, position) = CSng(_sampleValues(rowIndex + 1, 1))
				ElseIf item <= bounds(2, 1) Then
					part = 2
					layer = 1
					position = 0
					baseWeights(part, layer, position) = CSng(_sampleValues(rowIndex + 1, 1))
				ElseIf item <= bounds(2, 2) And LayerCount > 1 Then
					part = 2
					layer = 2
					position = 0
					baseWeights(part, layer, position) = CSng(_sampleValues(rowIndex + 1, 1))
				ElseIf item <= bounds(2, 3) And LayerCount > 2 Then
					part = 2
					layer = 3
					position = 0
					baseWeights(part, layer, position) = CSng(_sampleValues(rowIndex + 1, 1))
				End If

			ElseIf item >= _dataOffset And item <= _levelCount Then
				For ix = 1 To 2
					limits(ix) = 0
					For iy = 1 To 3
						bounds(ix, iy) = 0
					Next iy
				Next ix
				limits(1) = _sampleCount + LayerCount * ItemLimit
				bounds(1, 1) = _sampleCount + ItemLimit
				bounds(1, 2) = _sampleCount + 2 * ItemLimit
				bounds(1, 3) = _sampleCount + 3 * ItemLimit
				If ColumnCount > 1 Then
					limits(2) = _sampleCount + 2 * LayerCount * ItemLimit
					bounds(2, 1) = limits(1) + ItemLimit
					bounds(2, 2) = limits(1) + 2 * ItemLimit
					bounds(2, 3) = limits(1) + 3 * ItemLimit
				End If

				If item <= bounds(1, 1) Then
					part = 1
					layer = 1
					position = item - _sampleCount
					baseWeights(part, layer, position) = CSng(_sampleValues(rowIndex + 1, 1))
				ElseIf item <= bounds(1, 2) And LayerCount > 1 Then
					part = 1
					layer = 2
					position = item - _sampleCount - ItemLimit
					baseWeights(part, layer, position) = CSng(_sampleValues(rowIndex + 1, 1))
				ElseIf item <= bounds(1, 3) And LayerCount > 2 Then
					part = 1
					layer = 3
					position = item - _sampleCount - 2 * ItemLimit
					baseWeights(part, layer, position) = CSng(_sampleValues(rowIndex + 1, 1))
				ElseIf item <= bounds(2, 1) Then
					part = 2
					layer = 1
					position = item - limits(1)
					baseWeights(part, layer, position) = CSng(_sampleValues(rowIndex + 1, 1))
				ElseIf item <= bounds(2, 2) And LayerCount > 1 Then
					part = 2
					layer = 2
					position = item - limits(1) - ItemLimit
					baseWeights(part, layer, position) = CSng(_sampleValues(rowIndex + 1, 1))
				ElseIf item <= bounds(2, 3) And LayerCount > 2 Then
					part = 2
					layer = 3
					position = item - limits(1) - 2 * ItemLimit
					baseWeights(part, layer, position) = CSng(_sampleValues(rowIndex + 1, 1))
				End If

			ElseIf HasOverride And item >= _groupCount And item <= _rowOffset Then
				limits(1) = _levelCount + LayerCount * ItemLimit
				bounds(1, 1) = _levelCount + ItemLimit
				bounds(1, 2) = _levelCount + 2 * ItemLimit
				bounds(1, 3) = _levelCount + 3 * ItemLimit
				If ColumnCount > 1 Then
					limits(2) = _levelCount + ColumnCount * LayerCount * ItemLimit
					bounds(2, 1) = limits(1) + ItemLimit
					bounds(2, 2) = limits(1) + 2 * ItemLimit
					bounds(2, 3) = limits(1) + 3 * ItemLimit
				End If

				If item <= bounds(1, 1) Then
					part = 1
					layer = 1
					position = item - _levelCount
					overrideWeights(part, layer, position) = CSng(_sampleValues(rowIndex + 1, 1))
					If overrideWeights(part, layer, position) > 0 Then _isSelected = True
				ElseIf item <= bounds(1, 2) And LayerCount > 1 Then
					part = 1
					layer = 2
					position = item - _levelCount - ItemLimit
					overrideWeights(part, layer, position) = CSng(_sampleValues(rowIndex + 1, 1))
					If overrideWeights(part, layer, position) > 0 Then _isSelected = True
				ElseIf item <= bounds(1, 3) And LayerCount > 2 Then
					part = 1
					layer = 3
					position = item - _levelCount - 2 * ItemLimit
					overrideWeights(part, layer, position) = CSng(_sampleValues(rowIndex + 1, 1))
					If overrideWeights(part, layer, position) > 0 Then _isSelected = True
				ElseIf item <= bounds(2, 1) Then
					part = 2
					layer = 1
					position = item - limits(1)
					overrideWeights(part, layer, position) = CSng(_sampleValues(rowIndex + 1, 1))
					If overrideWeights(part, layer, position) > 0 Then _isSelected = True
				ElseIf item <= bounds(2, 2) And LayerCount > 1 Then
					part = 2
					layer = 2
					position = item - limits(1) - ItemLimit
					overrideWeights(part, layer, position) = CSng(_sampleValues(rowIndex + 1, 1))
					If overrideWeights(part, layer, position) > 0 Then _isSelected = True
				ElseIf item <= bounds(2, 3) And LayerCount > 2 Then
					part = 2
					layer = 3
					position = item - limits(1) - 2 * ItemLimit
					overrideWeights(part, layer, position) = CSng(_sampleValues(rowIndex + 1, 1))
					If overrideWeights(part, layer, position) > 0 Then _isSelected = True
				End If

			ElseIf item >= _columnOffset And item <= _maxValue Then
				For ix = 1 To 2
					limits(ix) = 0
				Next ix
				limits(1) = _rowOffset + ItemLimit
				If ColumnCount > 1 Then
					limits(2) = _rowOffset + 2 * ItemLimit
				End If

				If item <= limits(1) Then
					part = 1
					position = item - _rowOffset
					offsets(part, position) = CSng(_sampleValues(rowIndex + 1, 1))
				ElseIf item <= limits(2) Then
					part = 2
					position = item - _rowOffset - ItemLimit
					offsets(part, position) = CSng(_sampleValues(rowIndex + 1, 1))
				End If

			ElseIf item >= _rangeStart And item <= _rangeEnd Then
				For ix = 1 To 2
					limits(ix) = 0
					For iy = 1 To 3
						bounds(ix, iy) = 0
					Next iy
				Next ix
				If ColumnCount > 1 Then
					limits(1) = _maxValue + LayerCount * ItemLimit
					bounds(1, 1) = _maxValue + ItemLimit
					bounds(1, 2) = _maxValue + 2 * ItemLimit
					bounds(1, 3) = _maxValue + 3 * ItemLimit
					limits(2) = limits(1) + LayerCount * ItemLimit
					bounds(2, 1) = limits(1) + ItemLimit
					bounds(2, 2) = limits(1) + 2 * ItemLimit
					bounds(2, 3) = limits(1) + 3 * ItemLimit

					If item <= bounds(1, 1) Then
						part = 1
						layer = 1
						position = item - _maxValue
						rangeWeights(part, layer, position) = CSng(_sampleValues(rowIndex + 1, 1))
					ElseIf item <= bounds(1, 2) And LayerCount > 1 Then
						part = 1
						layer = 2
						position = item - _maxValue - ItemLimit
						rangeWeights(part, layer, position) = CSng(_sampleValues(rowIndex + 1, 1))
					ElseIf item <= bounds(1, 3) And LayerCount > 2 Then
						part = 1
						layer = 3
						position = item - _maxValue - 2 * ItemLimit
						rangeWeights(part, layer, position) = CSng(_sampleValues(rowIndex + 1, 1))
					ElseIf item <= bounds(2, 1) Then
						part = 2
						layer = 1
						position = item - limits(1)
						rangeWeights(part, layer, position) = CSng(_sampleValues(rowIndex + 1, 1))
					ElseIf item <= bounds(2, 2) And LayerCount > 1 Then
						part = 2
						layer = 2
						position = item - limits(1) - ItemLimit
						rangeWeights(part, layer, position) = CSng(_sampleValues(rowIndex + 1, 1))
					ElseIf item <= bounds(2, 3) And LayerCount > 2 Then
						part = 2
						layer = 3
						position = item - limits(1) - 2 * ItemLimit
						rangeWeights(part, layer, position) = CSng(_sampleValues(rowIndex + 1, 1))
					End If
				End If
			End If
		Next rowIndex

		For ix = 1 To 2
			For iy = 1 To 24
				gainSums(ix, iy) = 0
				coefficientSums(ix, iy) = 0
			Next iy
		Next ix

		' Each sum adds the item's weight in every layer times that part's per-layer factor, and
		' the offset is subtracted from the coefficient sum. Example: weights 2 and 3 with
		' Coefficients 0.5 and 1 and offset 1 give 2*0.5 + 3*1 - 1 = 3.
		For part = 1 To ColumnCount
			For item = 1 To ItemLimit
				For layerIndex = 1 To LayerCount
					gainSums(part, item) = gainSums(part, item) + _cubeWeights(part, layerIndex, item) * GainValues(part, layerIndex)
					coefficientSums(part, item) = coefficientSums(part, item) + _cubeWeights(part, layerIndex, item) * Coefficients(part, layerIndex)
				Next layerIndex
				coefficientSums(part, item) = coefficientSums(part, item) - offsets(part, item)
			Next item
		Next part

		For part = 1 To ColumnCount
			maxWeight = 0
			For col = 1 To ItemLimit
				If maxWeight < _cubeWeights(part, 1, col) Then
					maxWeight = _cubeWeights(part, 1, col)
				End If
				If maxWeight < _cubeWeights(part, 2, col) Then
					maxWeight = _cubeWeights(part, 2, col)
				End If
				If maxWeight < _cubeWeights(part, 3, col) Then
					maxWeight = _cubeWeights(part, 3, col)
				End If
			Next col
		Next part

		' first part
		part = 1
		' Part 1 goes to List20: its rows are cleared, then a header row shaped by LayerCount is
		' added and coloured blue across every column.
		List20.Rows.Count = 0
		line = ""
		If LayerCount > 1 Then line = line & ""
		If LayerCount > 2 Then line = line & ""
		line = line & ""
		If LayerCount > 1 Then line = line & ""
		If LayerCount > 2 Then line = line & ""
		List20.AddItem(line)
		With List20
			_selection = .GetCellRange(.Rows.Count - 1, 0, .Rows.Count - 1, .Cols.Count - 1)
			_selection.StyleNew.ForeColor = Color.Blue
		End With

		' Position-0 row: the weight columns are left blank by tabs, so the per-layer sample
		' values from baseWeights position 0 land under the base-weight columns.
		item = 0
		line = Format(item, "") & vbTab
		If LayerCount > 1 Then line = line & vbTab
		If LayerCount > 2 Then line = line & vbTab
		line = line & vbTab & baseWeights(part, 1, 0)
		If LayerCount > 1 Then line = line & vbTab & baseWeights(part, 2, 0)
		If LayerCount > 2 Then line = line & vbTab & baseWeights(part, 3, 0)
		List20.AddItem(line)

		' One row per item. Cells are tab-separated, so AddItem spreads them across columns: the
		' cube weights for each layer first, then the base weights for each layer.
		For item = 1 To ItemLimit
			line = Format(item, "") & vbTab & _cubeWeights(part, 1, item)
			If LayerCount > 1 Then line = line & vbTab & _cubeWeights(part, 2, item)
			If LayerCount > 2 Then line = line & vbTab & _cubeWeights(part, 3, item)
			line = line & vbTab & baseWeights(part, 1, item)
			If LayerCount > 1 Then line = line & vbTab & baseWeights(part, 2, item)
			If LayerCount > 2 Then line = line & vbTab & baseWeights(part, 3, item)
			List20.AddItem(line)
		Next item

		' A separator row goes in before the sums block, and the whole row is coloured blue.
		If Me.Width >= 900 Then
			List20.AddItem("")
		Else
			List20.AddItem("")
		End If
		With List20
			_selection = .GetCellRange(.Rows.Count - 1, 0, .Rows.Count - 1, .Cols.Count - 1)
			_selection.StyleNew.ForeColor = Color.Blue
		End With

		' Each sums row holds the gain sum in column 1, the coefficient sum in column 2 and the
		' offset in column 3. A cell turns red when its value is at or above the matching entry of
		' Gains, BandValues or ChannelValues.
		For item = 1 To ItemLimit
			line = Format(item, "") & vbTab & gainSums(part, item)
			line = line & vbTab & coefficientSums(part, item)
			line = line & vbTab & offsets(part, item)
			List20.AddItem(line)
			If gainSums(part, item) >= Gains(part, item) Then
				With List20
					_selection = .GetCellRange(.Rows.Count - 1, 1, .Rows.Count - 1, 1)
					_selection.StyleNew.ForeColor = Color.Red
				End With
			End If
			If coefficientSums(part, item) >= BandValues(part, item) Then
				With List20
					_selection = .GetCellRange(.Rows.Count - 1, 2, .Rows.Count - 1, 2)
					_selection.StyleNew.ForeColor = Color.Red
				End With
			End If
			If offsets(part, item) >= ChannelValues(part, item) Then
				With List20
					_selection = .GetCellRange(.Rows.Count - 1, 3, .Rows.Count - 1, 3)
					_selection.StyleNew.ForeColor = Color.Red
				End With
			End If
		Next item

		' The range-weights block is shown only when two parts exist, since it is decoded only
		' then.
		If ColumnCount > 1 Then
			line = ""
			If LayerCount > 1 Then line = line & ""
			If LayerCount > 2 Then line = line & ""
			List20.AddItem(line)
			With List20
				_selection = .GetCellRange(.Rows.Count - 1, 0, .Rows.Count - 1, .Cols.Count - 1)
				_selection.StyleNew.ForeColor = Color.Blue
			End With
			For item = 1 To ItemLimit
				line = Format(item, "") & vbTab & rangeWeights(part, 1, item)
				If LayerCount > 1 Then line = line & vbTab & rangeWeights(part, 2, item)
				If LayerCount > 2 Then line = line & vbTab & rangeWeights(part, 3, item)
				List20.AddItem(line)
			Next item
		End If

		' The override block has a header numbering the layers 1 to LayerCount, then one row of
		' override weights per item.
		If HasOverride Then
			line = "" & Format(1, "")
			If LayerCount > 1 Then line = line & vbTab & Format(2, "")
			If LayerCount > 2 Then line = line & vbTab & Format(3, "")
			List20.AddItem(line)
			With List20
				_selection = .GetCellRange(.Rows.Count - 1, 0, .Rows.Count - 1, .Cols.Count - 1)
				_selection.StyleNew.ForeColor = Color.Blue
			End With
			For item = 1 To ItemLimit
				line = Format(item, "") & vbTab & overrideWeights(part, 1, item)
				If LayerCount > 1 Then line = line & vbTab & overrideWeights(part, 2, item)
				If LayerCount > 2 Then line = line & vbTab & overrideWeights(part, 3, item)
				List20.AddItem(line)
			Next item
		End If

		' second part
		If ColumnCount > 1 Then
			' Part 2 fills List21 with the same layout. Its separator row is coloured blue only
			' when the form is at least 900 pixels wide, and every range-weights row is coloured
			' blue, not just the header.
			part = 2
			List21.Rows.Count = 0
			line = ""
			If LayerCount > 1 Then line = line & ""
			If LayerCount > 2 Then line = line & ""
			line = line & ""
			If LayerCount > 1 Then line = line & ""
			If LayerCount > 2 Then line = line & ""
			List21.AddItem(line)
			With List21
				_selection = .GetCellRange(.Rows.Count - 1, 0, .Rows.Count - 1, .Cols.Count - 1)
				_selection.StyleNew.ForeColor = Color.Blue
			End With

			item = 0
			line = Format(item, "") & vbTab
			If LayerCount > 1 Then line = line & vbTab
			If LayerCount > 2 Then line = line & vbTab
			line = line & vbTab & baseWeights(part, 1, 0)
			If LayerCount > 1 Then line = line & vbTab & baseWeights(part, 2, 0)
			If LayerCount > 2 Then line = line & vbTab & baseWeights(part, 3, 0)
			List21.AddItem(line)

			For item = 1 To ItemLimit
				line = Format(item, "") & vbTab & _cubeWeights(part, 1, item)
				If LayerCount > 1 Then line = line & vbTab & _cubeWeights(part, 2, item)
				If LayerCount > 2 Then line = line & vbTab & _cubeWeights(part, 3, item)
				line = line & vbTab & baseWeights(part, 1, item)
				If LayerCount > 1 Then line = line & vbTab & baseWeights(part, 2, item)
				If LayerCount > 2 Then line = line & vbTab & baseWeights(part, 3, item)
				List21.AddItem(line)
			Next item

			If Me.Width >= 900 Then
				List21.AddItem("")
				With List21
					_selection = .GetCellRange(.Rows.Count - 1, 0, .Rows.Count - 1, .Cols.Count - 1)
					_selection.StyleNew.ForeColor = Color.Blue
				End With
			Else
				List21.AddItem("")
			End If

			For item = 1 To ItemLimit
				line = Format(item, "") & vbTab & gainSums(part, item)
				line = line & vbTab & coefficientSums(part, item)
				line = line & vbTab & offsets(part, item)
				List21.AddItem(line)
				If gainSums(part, item) >= Gains(part, item) Then
					With List21
						_selection = .GetCellRange(.Rows.Count - 1, 1, .Rows.Count - 1, 1)
						_selection.StyleNew.ForeColor = Color.Red
					End With
				End If
				If coefficientSums(part, item) >= BandValues(part, item) Then
					With List21
						_selection = .GetCellRange(.Rows.Count - 1, 2, .Rows.Count - 1, 2)
						_selection.StyleNew.ForeColor = Color.Red
					End With
				End If
				If offsets(part, item) >= ChannelValues(part, item) Then
					With List21
						_selection = .GetCellRange(.Rows.Count - 1, 3, .Rows.Count - 1, 3)
						_selection.StyleNew.ForeColor = Color.Red
					End With
				End If
			Next item

			If ColumnCount > 1 Then
				line = ""
				If LayerCount > 1 Then line = line & ""
				If LayerCount > 2 Then line = line & ""
				List21.AddItem(line)
				With List21
					_selection = .GetCellRange(.Rows.Count - 1, 0, .Rows.Count - 1, .Cols.Count - 1)
					_selection.StyleNew.ForeColor = Color.Blue
				End With
				For item = 1 To ItemLimit
					line = Format(item, "") & vbTab & rangeWeights(part, 1, item)
					If LayerCount > 1 Then line = line & vbTab & rangeWeights(part, 2, item)
					If LayerCount > 2 Then line = line & vbTab & rangeWeights(part, 3, item)
					List21.AddItem(line)
					With List21
						_selection = .GetCellRange(.Rows.Count - 1, 0, .Rows.Count - 1, .Cols.Count - 1)
						_selection.StyleNew.ForeColor = Color.Blue
					End With
				Next item
			End If

			If HasOverride Then
				line = "" & Format(1, "")
				If LayerCount > 1 Then line = line & vbTab & Format(2, "")
				If LayerCount > 2 Then line = line & vbTab & Format(3, "")
				List21.AddItem(line)
				With List21
					_selection = .GetCellRange(.Rows.Count - 1, 0, .Rows.Count - 1, .Cols.Count - 1)
					_selection.StyleNew.ForeColor = Color.Blue
				End With
				For item = 1 To ItemLimit
					line = Format(item, "") & vbTab & overrideWeights(part, 1, item)
					If LayerCount > 1 Then line = line & vbTab & overrideWeights(part, 2, item)
					If LayerCount > 2 Then line = line & vbTab & overrideWeights(part, 3, item)
					List21.AddItem(line)
				Next item
			End If
		End If

		' Row heights are fitted to the content of every cell once both grids are filled.
		List20.AutoSizeRows(0, 0, List20.Rows.Count - 1, List20.Cols.Count - 1, 3, AutoSizeFlags.None)
		List21.AutoSizeRows(0, 0, List21.Rows.Count - 1, List21.Cols.Count - 1, 3, AutoSizeFlags.None)

		' These calls close the update opened at the start, so each grid repaints once with its
		' finished contents.
		List20.EndUpdate()
		List21.EndUpdate()

		' Runs after the grids and _cubeWeights are final; InitializeGridLayouts is called like an
		' event handler, with Nothing for both arguments.
		bild3d()
		InitializeGridLayouts(Nothing, Nothing)
	End Sub
#End Region

End Class
End Namespace
