' Fills three Bluebit matrices with fixed reference data and computes nothing: a one-row list of
' seven Iv values, a one-column list of 122 Vr values, and a 122-by-7 Kao grid whose shape lines
' up with both lists. Kao_Setup takes no arguments and reads no inputs, so every value later taken
' from these tables is one of the literals written here, and calling it again writes the same
' literals. Iv_table, Vr_table and Kao_table are not declared inside Kao_Setup, so their contents
' outlive the call and are seen by any other code that reads those names. Each table is sized
' through Rows and Cols before its Item writes, and the setup has to run before anything reads the
' tables.
Option Strict Off
Option Explicit On

Imports Bluebit.MatrixLibrary
Imports IxmeTo.CICIND01

Partial Public Module Code_CICIND10

    Partial Public Class clsCICIND10

#Region "Kao Setup"
        'CHAPTER 10 
        Public Sub Kao_Setup()


            Dim i As Integer
            Dim J As Integer

            'SETUP Iv TABLE

            Iv_table.Rows = 1
            ' One row by seven columns, so an Iv value is read as Item(0, j) with j from 0 to 6,
            ' the same column range that Kao_table uses below.
            Iv_table.Cols = 7

            ' The Iv values rise in uneven steps: 0.025 for the first two, then 0.05, then 0.1 for
            ' the last three. A search between columns therefore has to bracket by value, not by a
            ' fixed step. For example, Iv 0.15 falls between column 3 (0.1) and column 4 (0.2).
            With Iv_table
                ' Column 0 holds Iv exactly 0. The matching Kao_table column 0 is the only column
                ' whose first eleven rows are written as exact zeros.
                .Item(0, 0) = 0
                .Item(0, 1) = 0.025
                .Item(0, 2) = 0.05
                ' From this column on, the gap widens from 0.025 to 0.05 and then to 0.1, so equal
                ' column steps no longer mean equal Iv steps.
                .Item(0, 3) = 0.1
                .Item(0, 4) = 0.2
                .Item(0, 5) = 0.3
                ' 0.4 is the largest Iv value. No column past index 6 is written, so Kao_table
                ' holds no data beyond Iv 0.4.
                .Item(0, 6) = 0.4
            End With


            ' The 122 rows, numbered 0 to 121, match Kao_table.Rows below. Changing one count
            ' without the other would leave Kao rows without a Vr value, or the reverse.
            Vr_table.Rows = 122
            ' A single column, so a Vr value is read as Item(r, 0). This is the transpose of
            ' Iv_table's one-row layout.
            Vr_table.Cols = 1

            ' Vr rises at a near-constant step across all 122 rows, so a row index for a given Vr
            ' can be estimated as (Vr - 0.49061) / 0.01326 before checking the neighbouring
            ' entries.
            With Vr_table
                ' Vr starts at 0.49061 and rises by about 0.01326 per row, so row r holds roughly
                ' 0.49061 + 0.01326 × r. For r = 10 that gives 0.62321, matching the 0.6232
                ' written at row 10.
                .Item(0, 0) = 0.49061
                .Item(1, 0) = 0.50387
                .Item(2, 0) = 0.51713
                .Item(3, 0) = 0.53039
                .Item(4, 0) = 0.54365
                .Item(5, 0) = 0.55691
                .Item(6, 0) = 0.57017
                .Item(7, 0) = 0.58343
                .Item(8, 0) = 0.59669
                .Item(9, 0) = 0.60994
                ' Row 10 (Vr 0.6232) is the last row where Kao_table column 0 is still an exact
                ' zero; row 11 (Vr 0.63646) holds its first nonzero value.
                .Item(10, 0) = 0.6232
                .Item(11, 0) = 0.63646
                .Item(12, 0) = 0.64972
                .Item(13, 0) = 0.66298
                .Item(14, 0) = 0.67624
                .Item(15, 0) = 0.6895
                .Item(16, 0) = 0.70276
                .Item(17, 0) = 0.71602
                .Item(18, 0) = 0.72928
                .Item(19, 0) = 0.74254
                .Item(20, 0) = 0.7558
                .Item(21, 0) = 0.76906
                .Item(22, 0) = 0.78232
                .Item(23, 0) = 0.79558
                .Item(24, 0) = 0.80884
                .Item(25, 0) = 0.8221
                .Item(26, 0) = 0.83536
                .Item(27, 0) = 0.84862
                .Item(28, 0) = 0.86188
                .Item(29, 0) = 0.87514
                .Item(30, 0) = 0.8884
                .Item(31, 0) = 0.90166
                .Item(32, 0) = 0.91492
                .Item(33, 0) = 0.92818
                .Item(34, 0) = 0.94144
                .Item(35, 0) = 0.9547
                .Item(36, 0) = 0.96796
                .Item(37, 0) = 0.98122
                ' Vr 1.0 falls between this row (0.99448) and the next (1.0077). For Iv 0,
                ' Kao_table jumps from 0.76655 to 0.97763 across those two rows, so values near Vr
                ' 1 change steeply from row to row.
                .Item(38, 0) = 0.99448
                ' From row 39 on, the literals carry four decimals instead of five. Consecutive
                ' differences therefore alternate between about 0.0132 and 0.0133 instead of
                ' staying at 0.01326, and the list keeps increasing.
                .Item(39, 0) = 1.0077
                ' At row 40 (Vr 1.021), Kao_table column 0 reaches its largest value, 1.0017.
                .Item(40, 0) = 1.021
                .Item(41, 0) = 1.0343
                .Item(42, 0) = 1.0475
                .Item(43, 0) = 1.0608
                .Item(44, 0) = 1.074
                .Item(45, 0) = 1.0873
                .Item(46, 0) = 1.1006
                .Item(47, 0) = 1.1138
                .Item(48, 0) = 1.1271
                .Item(49, 0) = 1.1403
                .Item(50, 0) = 1.1536
                .Item(51, 0) = 1.1669
                .Item(52, 0) = 1.1801
                .Item(53, 0) = 1.1934
                .Item(54, 0) = 1.2066
                .Item(55, 0) = 1.2199
                .Item(56, 0) = 1.2331
                .Item(57, 0) = 1.2464
                .Item(58, 0) = 1.2597
                .Item(59, 0) = 1.2729
                ' Row 60 gives 0.49061 + 0.01326 × 60 = 1.28621, written here as 1.2862. This
                ' shows the four-decimal rounding costs at most about 0.00005 per entry.
                .Item(60, 0) = 1.2862
                .Item(61, 0) = 1.2994
                .Item(62, 0) = 1.3127
                .Item(63, 0) = 1.326
                .Item(64, 0) = 1.3392
                .Item(65, 0) = 1.3525
                .Item(66, 0) = 1.3657
                .Item(67, 0) = 1.379
                .Item(68, 0) = 1.3923
                .Item(69, 0) = 1.4055
                .Item(70, 0) = 1.4188
                .Item(71, 0) = 1.432
                .Item(72, 0) = 1.4453
                .Item(73, 0) = 1.4586
                .Item(74, 0) = 1.4718
                .Item(75, 0) = 1.4851
                .Item(76, 0) = 1.4983
                .Item(77, 0) = 1.5116
                .Item(78, 0) = 1.5249
                .Item(79, 0) = 1.5381
                .Item(80, 0) = 1.5514
                .Item(81, 0) = 1.5646
                .Item(82, 0) = 1.5779
                .Item(83, 0) = 1.5912
                .Item(84, 0) = 1.6044
                .Item(85, 0) = 1.6177
                .Item(86, 0) = 1.6309
                .Item(87, 0) = 1.6442
                .Item(88, 0) = 1.6575
                .Item(89, 0) = 1.6707
                .Item(90, 0) = 1.684
                .Item(91, 0) = 1.6972
                .Item(92, 0) = 1.7105
                .Item(93, 0) = 1.7238
                .Item(94, 0) = 1.737
                .Item(95, 0) = 1.7503
                .Item(96, 0) = 1.7635
                .Item(97, 0) = 1.7768
                .Item(98, 0) = 1.7901
                .Item(99, 0) = 1.8033
                .Item(aint, 0) = 1.8166
                .Item(101, 0) = 1.8298
                .Item(102, 0) = 1.8431
                .Item(103, 0) = 1.8564
                .Item(104, 0) = 1.8696
                .Item(105, 0) = 1.8829
                .Item(106, 0) = 1.8961
                .Item(107, 0) = 1.9094
                .Item(108, 0) = 1.9227
                .Item(109, 0) = 1.9359
                .Item(110, 0) = 1.9492
                .Item(111, 0) = 1.9624
                .Item(112, 0) = 1.9757
                .Item(113, 0) = 1.989
                .Item(114, 0) = 2.0022
                .Item(115, 0) = 2.0155
                .Item(116, 0) = 2.0287
                .Item(117, 0) = 2.042
                .Item(118, 0) = 2.0552
                .Item(119, 0) = 2.0685
                .Item(120, 0) = 2.0818
                ' The last row, 121, gives Vr 2.095, from 0.49061 + 0.01326 × 121 = 2.09507. No
                ' row goes beyond it, so the table supplies no Kao values for Vr above 2.095.
                .Item(121, 0) = 2.095
            End With


            'SETUP Kao_table
            Kao_table.Rows = 122
            ' Seven columns pair index for index with the seven Iv_table entries, and 122 rows
            ' with the Vr_table entries. Item(r, j) therefore lines up with Vr_table.Item(r, 0)
            ' and Iv_table.Item(0, j).
            Kao_table.Cols = 7

            ' Rows are written in order from 0 to 121. Each block of seven lines fills one row,
            ' columns 0 to 6, in the same order as the Iv values.
            With Kao_table
                ' Row 0 (Vr 0.49061): column 0 is exactly 0, and the other columns are small
                ' negatives that grow in size with Iv, down to -0.007949 at Iv 0.4.
                .Item(0, 0) = 0
                ' Column 1 starts extremely small (-1.4279E-34) and grows by several orders of
                ' magnitude per row, through -6.1774E-28, -2.1763E-22 and -8.55E-18, before
                ' reaching ordinary sizes near row 8. As Double literals these stay nonzero.
                .Item(0, 1) = -1.4279E-34
                .Item(0, 2) = -0.0000000000084092
                .Item(0, 3) = -0.000008595
                .Item(0, 4) = -0.0011829
                .Item(0, 5) = -0.005744
                ' In the first rows the largest Iv column has the largest magnitude. It is also
                ' the first column to change sign, at row 6.
                .Item(0, 6) = -0.007949

                .Item(1, 0) = 0
                .Item(1, 1) = -6.1774E-28
                .Item(1, 2) = -0.00000000039633
                .Item(1, 3) = -0.000026641
                .Item(1, 4) = -0.0018099
                .Item(1, 5) = -0.0072217
                .Item(1, 6) = -0.007982

                .Item(2, 0) = 0
                .Item(2, 1) = -2.1763E-22
                .Item(2, 2) = -0.000000010201
                .Item(2, 3) = -0.000071586
                .Item(2, 4) = -0.0026656
                .Item(2, 5) = -0.0087881
                .Item(2, 6) = -0.0074927

                .Item(3, 0) = 0
                .Item(3, 1) = -8.55E-18
                .Item(3, 2) = -0.00000015592
                .Item(3, 3) = -0.00017001
                .Item(3, 4) = -0.0037943
                .Item(3, 5) = -0.010352
                .Item(3, 6) = -0.0063851

                .Item(4, 0) = 0
                .Item(4, 1) = -4.9184E-14
                .Item(4, 2) = -0.0000015234
                .Item(4, 3) = -0.00036284
                .Item(4, 4) = -0.005237
                .Item(4, 5) = -0.011798
                .Item(4, 6) = -0.0045821

                .Item(5, 0) = 0
                .Item(5, 1) = -5.2551E-11
                .Item(5, 2) = -0.000010149
                .Item(5, 3) = -0.00070604
                .Item(5, 4) = -0.0070258
                .Item(5, 5) = -0.012991
                .Item(5, 6) = -0.0020286

                .Item(6, 0) = 0
                .Item(6, 1) = -0.000000012879
                .Item(6, 2) = -0.000048807
                .Item(6, 3) = -0.0012684
                .Item(6, 4) = -0.009177
                .Item(6, 5) = -0.013785
                ' Column 6 (Iv 0.4) is the first column to turn positive, at row 6 (Vr 0.57017).
                ' Every lower-Iv column is still negative in this row.
                .Item(6, 6) = 0.0013056

                .Item(7, 0) = 0
                .Item(7, 1) = -0.00000087863
                .Item(7, 2) = -0.00017816
                .Item(7, 3) = -0.0021271
                .Item(7, 4) = -0.011683
                .Item(7, 5) = -0.014033
                .Item(7, 6) = 0.0054266

                .Item(8, 0) = 0
                .Item(8, 1) = -0.000020132
                .Item(8, 2) = -0.00051596
                .Item(8, 3) = -0.0033616
                .Item(8, 4) = -0.014505
                .Item(8, 5) = -0.013591
                .Item(8, 6) = 0.010317

                .Item(9, 0) = 0
                .Item(9, 1) = -0.00018814
                .Item(9, 2) = -0.0012327
                .Item(9, 3) = -0.005049
                .Item(9, 4) = -0.017563
                .Item(9, 5) = -0.012333
                .Item(9, 6) = 0.015938

                .Item(10, 0) = 0
                .Item(10, 1) = -0.0008815
                .Item(10, 2) = -0.0025145
                .Item(10, 3) = -0.0072599
                .Item(10, 4) = -0.020734
                .Item(10, 5) = -0.010151
                .Item(10, 6) = 0.022233

                ' Column 0 leaves zero here at Vr 0.63646 and becomes negative. It stays negative
                ' until row 36.
                .Item(11, 0) = -0.0016914
                .Item(11, 1) = -0.0025373
                .Item(11, 2) = -0.0045119
                .Item(11, 3) = -0.010058
                .Item(11, 4) = -0.023851
                .Item(11, 5) = -0.0069679
                .Item(11, 6) = 0.029131

                .Item(12, 0) = -0.00445
                .Item(12, 1) = -0.0053007
                .Item(12, 2) = -0.0073058
                .Item(12, 3) = -0.013499
                .Item(12, 4) = -0.026702
                .Item(12, 5) = -0.0027336
                .Item(12, 6) = 0.036551

                .Item(13, 0) = -0.0086433
                .Item(13, 1) = -0.009015
                .Item(13, 2) = -0.010905
                .Item(13, 3) = -0.017635
                .Item(13, 4) = -0.029044
                ' Column 5 (Iv 0.3) turns positive at row 13 (Vr 0.66298), seven rows after column
                ' 6.
                .Item(13, 5) = 0.0025688
                .Item(13, 6) = 0.044402

                .Item(14, 0) = -0.01293
                .Item(14, 1) = -0.013512
                .Item(14, 2) = -0.015272
                .Item(14, 3) = -0.022512
                .Item(14, 4) = -0.030612
                .Item(14, 5) = 0.0089254
                .Item(14, 6) = 0.052592

                .Item(15, 0) = -0.017689
                .Item(15, 1) = -0.018761
                .Item(15, 2) = -0.020362
                .Item(15, 3) = -0.028172
                .Item(15, 4) = -0.031134
                .Item(15, 5) = 0.016294
                .Item(15, 6) = 0.061026

                .Item(16, 0) = -0.024921
                .Item(16, 1) = -0.024597
                .Item(16, 2) = -0.026164
                .Item(16, 3) = -0.03464
                .Item(16, 4) = -0.030351
                .Item(16, 5) = 0.024606
                .Item(16, 6) = 0.069611

                .Item(17, 0) = -0.030553
                .Item(17, 1) = -0.030776
                .Item(17, 2) = -0.032717
                .Item(17, 3) = -0.041913
                .Item(17, 4) = -0.02803
                .Item(17, 5) = 0.033772
                .Item(17, 6) = 0.078257

                .Item(18, 0) = -0.036495
                .Item(18, 1) = -0.03745
                .Item(18, 2) = -0.040096
                .Item(18, 3) = -0.049929
                .Item(18, 4) = -0.023978
                .Item(18, 5) = 0.043684
                .Item(18, 6) = 0.086879

                .Item(19, 0) = -0.043471
                .Item(19, 1) = -0.045159
                .Item(19, 2) = -0.048378
                .Item(19, 3) = -0.058531
                .Item(19, 4) = -0.018057
                .Item(19, 5) = 0.054225
                .Item(19, 6) = 0.0954

                .Item(20, 0) = -0.052154
                .Item(20, 1) = -0.054358
                .Item(20, 2) = -0.05763
                .Item(20, 3) = -0.067421
                .Item(20, 4) = -0.010189
                .Item(20, 5) = 0.065266
                .Item(20, 6) = 0.10375

                .Item(21, 0) = -0.06381
                .Item(21, 1) = -0.064888
                .Item(21, 2) = -0.067918
                .Item(21, 3) = -0.076126
                ' Column 4 (Iv 0.2) is nearly zero here (-0.00036093) and turns positive in the
                ' next row. The sign change sits between Vr 0.76906 and 0.78232.
                .Item(21, 4) = -0.00036093
                .Item(21, 5) = 0.076678
                .Item(21, 6) = 0.11186

                .Item(22, 0) = -0.0778
                .Item(22, 1) = -0.076081
                .Item(22, 2) = -0.079342
                .Item(22, 3) = -0.083967
                ' First positive entry of column 4, at Vr 0.78232.
                .Item(22, 4) = 0.011379
                .Item(22, 5) = 0.088329
                .Item(22, 6) = 0.11967

                .Item(23, 0) = -0.086879
                .Item(23, 1) = -0.087716
                .Item(23, 2) = -0.092041
                .Item(23, 3) = -0.090069
                .Item(23, 4) = 0.02492
                .Item(23, 5) = 0.10009
                .Item(23, 6) = 0.12715

                .Item(24, 0) = -0.096168
                .Item(24, 1) = -0.10047
                .Item(24, 2) = -0.10615
                .Item(24, 3) = -0.093392
                .Item(24, 4) = 0.040102
                .Item(24, 5) = 0.11184
                .Item(24, 6) = 0.13424

                .Item(25, 0) = -0.11277
                .Item(25, 1) = -0.1151
                .Item(25, 2) = -0.12166
                .Item(25, 3) = -0.092817
                .Item(25, 4) = 0.05672
                .Item(25, 5) = 0.12347
                .Item(25, 6) = 0.14092

                .Item(26, 0) = -0.13047
                .Item(26, 1) = -0.13187
                .Item(26, 2) = -0.13817
                .Item(26, 3) = -0.087245
                .Item(26, 4) = 0.074534
                .Item(26, 5) = 0.13487
                .Item(26, 6) = 0.14715

                .Item(27, 0) = -0.14741
                .Item(27, 1) = -0.15107
                .Item(27, 2) = -0.15457
                .Item(27, 3) = -0.075725
                .Item(27, 4) = 0.093284
                .Item(27, 5) = 0.14595
                .Item(27, 6) = 0.15292

                .Item(28, 0) = -0.16601
                .Item(28, 1) = -0.1732
                .Item(28, 2) = -0.16863
                .Item(28, 3) = -0.05757
                .Item(28, 4) = 0.1127
                .Item(28, 5) = 0.15662
                .Item(28, 6) = 0.15821

                .Item(29, 0) = -0.19536
                .Item(29, 1) = -0.1979
                .Item(29, 2) = -0.17685
                .Item(29, 3) = -0.032456
                .Item(29, 4) = 0.13249
                .Item(29, 5) = 0.16681
                .Item(29, 6) = 0.16302

                .Item(30, 0) = -0.22532
                .Item(30, 1) = -0.2224
                .Item(30, 2) = -0.17454
                ' Column 3 (Iv 0.1) is close to zero here (-0.00047631) and becomes positive at
                ' row 31 (Vr 0.90166).
                .Item(30, 3) = -0.00047631
                .Item(30, 4) = 0.1524
                .Item(30, 5) = 0.17646
                .Item(30, 6) = 0.16733

                .Item(31, 0) = -0.25468
                .Item(31, 1) = -0.24006
                .Item(31, 2) = -0.15642
                ' Column 3 turns positive at Vr 0.90166. Across columns, the higher the Iv, the
                ' earlier (lower Vr) the sign change from negative to positive.
                .Item(31, 3) = 0.037847
                .Item(31, 4) = 0.17217
                .Item(31, 5) = 0.18552
                .Item(31, 6) = 0.17116

                ' Column 0 reaches its most negative value, -0.28885, at row 32 (Vr 0.91492). It
                ' then climbs to its peak of 1.0017 only eight rows later.
                .Item(32, 0) = -0.28885
                .Item(32, 1) = -0.23995
                .Item(32, 2) = -0.11772
                .Item(32, 3) = 0.0816
                .Item(32, 4) = 0.19155
                .Item(32, 5) = 0.19395
                .Item(32, 6) = 0.17449

                .Item(33, 0) = -0.28009
                .Item(33, 1) = -0.20864
                .Item(33, 2) = -0.055583
                .Item(33, 3) = 0.12955
                .Item(33, 4) = 0.21033
                .Item(33, 5) = 0.20171
                .Item(33, 6) = 0.17734

                .Item(34, 0) = -0.22336
                .Item(34, 1) = -0.13333
                ' Column 2 (Iv 0.05) turns positive at row 34 (Vr 0.94144), while columns 0 and 1
                ' are still negative.
                .Item(34, 2) = 0.029761
                .Item(34, 3) = 0.18024
                .Item(34, 4) = 0.22831
                .Item(34, 5) = 0.2088
                .Item(34, 6) = 0.17972

                ' Row 35 is the last row where columns 0 and 1 are both negative. Column 1 is
                ' already near zero (-0.004999).
                .Item(35, 0) = -0.097124
                .Item(35, 1) = -0.004999
                .Item(35, 2) = 0.13439
                .Item(35, 3) = 0.23213
                .Item(35, 4) = 0.24533
                .Item(35, 5) = 0.21519
                .Item(35, 6) = 0.18163

                ' Columns 0 and 1 both turn positive at row 36 (Vr 0.96796). From here to about
                ' row 84, all seven columns are positive.
                .Item(36, 0) = 0.060719
                .Item(36, 1) = 0.17567
                .Item(36, 2) = 0.25106
                .Item(36, 3) = 0.28367
                .Item(36, 4) = 0.26126
                .Item(36, 5) = 0.22088
                .Item(36, 6) = 0.18309

                ' Between rows 36 and 40, column 0 rises from 0.060719 to 1.0017. This is the
                ' steepest stretch of the grid, about 0.24 per Vr row.
                .Item(37, 0) = 0.30573
                .Item(37, 1) = 0.38956
                .Item(37, 2) = 0.37054
                .Item(37, 3) = 0.33341
                .Item(37, 4) = 0.27598
                .Item(37, 5) = 0.22586
                .Item(37, 6) = 0.18412

                ' From row 38 on, column 0 exceeds column 1. In rows 36 and 37 the order is
                ' reversed.
                .Item(38, 0) = 0.76655
                .Item(38, 1) = 0.59877
                .Item(38, 2) = 0.48338
                .Item(38, 3) = 0.38011
                .Item(38, 4) = 0.2894
                .Item(38, 5) = 0.23015
                .Item(38, 6) = 0.18473

                .Item(39, 0) = 0.97763
                .Item(39, 1) = 0.76322
                .Item(39, 2) = 0.58164
                .Item(39, 3) = 0.42272
                .Item(39, 4) = 0.30148
                .Item(39, 5) = 0.23374
                ' Column 6 peaks here at 0.18494 (row 39, Vr 1.0077). It is the smallest peak of
                ' the seven columns and the earliest in Vr.
                .Item(39, 6) = 0.18494

                ' Column 0 peaks at 1.0017 in this row. Column peaks shrink as Iv grows: 1.0017,
                ' 0.89904, 0.76919, 0.5723, 0.34895, 0.24205 and 0.18494 for columns 0 to 6.
                .Item(40, 0) = 1.0017
                .Item(40, 1) = 0.86186
                .Item(40, 2) = 0.66012
                .Item(40, 3) = 0.46047
                .Item(40, 4) = 0.31216
                .Item(40, 5) = 0.23667
                .Item(40, 6) = 0.18476

                .Item(41, 0) = 0.96534
                ' Column 1 (Iv 0.025) peaks at 0.89904 at row 41 (Vr 1.0343), one row after column
                ' 0.
                .Item(41, 1) = 0.89904
                .Item(41, 2) = 0.71666
                .Item(41, 3) = 0.49285
                .Item(41, 4) = 0.32145
                .Item(41, 5) = 0.23894
                .Item(41, 6) = 0.18421

                .Item(42, 0) = 0.91396
                .Item(42, 1) = 0.89394
                .Item(42, 2) = 0.75183
                .Item(42, 3) = 0.51959
                .Item(42, 4) = 0.32933
                .Item(42, 5) = 0.24058
                .Item(42, 6) = 0.18331

                .Item(43, 0) = 0.86895
                .Item(43, 1) = 0.86668
                .Item(43, 2) = 0.76817
                .Item(43, 3) = 0.54063
                .Item(43, 4) = 0.33582
                .Item(43, 5) = 0.24161
                .Item(43, 6) = 0.18208

                .Item(44, 0) = 0.82693
                .Item(44, 1) = 0.83102
                ' Column 2 (Iv 0.05) peaks at 0.76919 at row 44 (Vr 1.074).
                .Item(44, 2) = 0.76919
                .Item(44, 3) = 0.55611
                .Item(44, 4) = 0.34097
                ' Column 5 (Iv 0.3) also peaks in row 44, at 0.24205. Its neighbours 0.24161 and
                ' 0.24193 differ by less than 0.0005.
                .Item(44, 5) = 0.24205
                .Item(44, 6) = 0.18053

                .Item(45, 0) = 0.78994
                .Item(45, 1) = 0.79399
                .Item(45, 2) = 0.75866
                .Item(45, 3) = 0.56628
                .Item(45, 4) = 0.34479
                .Item(45, 5) = 0.24193
                .Item(45, 6) = 0.17869

                .Item(46, 0) = 0.74915
                .Item(46, 1) = 0.75819
                .Item(46, 2) = 0.73999
                .Item(46, 3) = 0.57153
                .Item(46, 4) = 0.34736
                .Item(46, 5) = 0.24128
                .Item(46, 6) = 0.17657

                .Item(47, 0) = 0.72145
                .Item(47, 1) = 0.72395
                .Item(47, 2) = 0.716
                ' Column 3 (Iv 0.1) peaks at 0.5723 at row 47 (Vr 1.1138).
                .Item(47, 3) = 0.5723
                .Item(47, 4) = 0.34873
                .Item(47, 5) = 0.24013
                .Item(47, 6) = 0.17419

                .Item(48, 0) = 0.69546
                .Item(48, 1) = 0.69078
                .Item(48, 2) = 0.68881
                .Item(48, 3) = 0.56908
                ' Column 4 (Iv 0.2) peaks at 0.34895 at row 48 (Vr 1.1271), the latest peak of any
                ' column.
                .Item(48, 4) = 0.34895
                .Item(48, 5) = 0.23849
                .Item(48, 6) = 0.17157

                .Item(49, 0) = 0.66008
                .Item(49, 1) = 0.65831
                .Item(49, 2) = 0.65993
                .Item(49, 3) = 0.56237
                .Item(49, 4) = 0.34809
                .Item(49, 5) = 0.23641
                .Item(49, 6) = 0.16872

                ' From about row 50 (Vr 1.1536), columns 0, 1 and 2 lie within about 0.012 of each
                ' other. Their curves converge once past their peaks.
                .Item(50, 0) = 0.6187
                .Item(50, 1) = 0.62655
                .Item(50, 2) = 0.63035
                .Item(50, 3) = 0.55266
                .Item(50, 4) = 0.34624
                .Item(50, 5) = 0.2339
                .Item(50, 6) = 0.16565

                .Item(51, 0) = 0.59071
                .Item(51, 1) = 0.59571
                .Item(51, 2) = 0.60072
                .Item(51, 3) = 0.54043
                .Item(51, 4) = 0.34344
                .Item(51, 5) = 0.231
                .Item(51, 6) = 0.16239

                .Item(52, 0) = 0.56554
                .Item(52, 1) = 0.56583
                .Item(52, 2) = 0.5714
                .Item(52, 3) = 0.52612
                .Item(52, 4) = 0.33978
                .Item(52, 5) = 0.22773
                .Item(52, 6) = 0.15894

                .Item(53, 0) = 0.53834
                .Item(53, 1) = 0.53681
                .Item(53, 2) = 0.54262
                .Item(53, 3) = 0.51015
                .Item(53, 4) = 0.33532
                .Item(53, 5) = 0.22412
                .Item(53, 6) = 0.15533

                .Item(54, 0) = 0.50515
                .Item(54, 1) = 0.50855
                .Item(54, 2) = 0.5145
                .Item(54, 3) = 0.49286
                .Item(54, 4) = 0.33014
                .Item(54, 5) = 0.22019
                .Item(54, 6) = 0.15156

                .Item(55, 0) = 0.47797
                .Item(55, 1) = 0.48105
                .Item(55, 2) = 0.48709
                .Item(55, 3) = 0.4746
                .Item(55, 4) = 0.32429
                .Item(55, 5) = 0.21596
                .Item(55, 6) = 0.14766

                .Item(56, 0) = 0.45218
                .Item(56, 1) = 0.45433
                .Item(56, 2) = 0.46042
                .Item(56, 3) = 0.45563
                .Item(56, 4) = 0.31784
                .Item(56, 5) = 0.21147
                .Item(56, 6) = 0.14362

                .Item(57, 0) = 0.4258
                .Item(57, 1) = 0.42837
                .Item(57, 2) = 0.43452
                .Item(57, 3) = 0.43621
                .Item(57, 4) = 0.31085
                .Item(57, 5) = 0.20673
                .Item(57, 6) = 0.13946

                .Item(58, 0) = 0.40111
                .Item(58, 1) = 0.40312
                .Item(58, 2) = 0.40941
                .Item(58, 3) = 0.41654
                .Item(58, 4) = 0.30338
                .Item(58, 5) = 0.20176
                .Item(58, 6) = 0.1352

                .Item(59, 0) = 0.38071
                .Item(59, 1) = 0.37849
                .Item(59, 2) = 0.3851
                .Item(59, 3) = 0.39679
                .Item(59, 4) = 0.29548
                .Item(59, 5) = 0.19659
                .Item(59, 6) = 0.13084

                ' Row 60 (Vr 1.2862): all columns are falling. Column 3 is now the largest entry
                ' in the row and column 6 the smallest.
                .Item(60, 0) = 0.34974
                .Item(60, 1) = 0.35451
                .Item(60, 2) = 0.36162
                .Item(60, 3) = 0.37711
                .Item(60, 4) = 0.28721
                .Item(60, 5) = 0.19124
                .Item(60, 6) = 0.1264

                .Item(61, 0) = 0.32904
                .Item(61, 1) = 0.33125
                .Item(61, 2) = 0.33899
                .Item(61, 3) = 0.35761
                .Item(61, 4) = 0.27861
                .Item(61, 5) = 0.18572
                .Item(61, 6) = 0.12188

                .Item(62, 0) = 0.30546
                .Item(62, 1) = 0.30884
                .Item(62, 2) = 0.31723
                .Item(62, 3) = 0.33838
                .Item(62, 4) = 0.26972
                .Item(62, 5) = 0.18005
                .Item(62, 6) = 0.11729

                .Item(63, 0) = 0.28587
                .Item(63, 1) = 0.2874
                .Item(63, 2) = 0.29637
                .Item(63, 3) = 0.3195
                .Item(63, 4) = 0.2606
                .Item(63, 5) = 0.17424
                .Item(63, 6) = 0.11264

                .Item(64, 0) = 0.26169
                .Item(64, 1) = 0.26704
                .Item(64, 2) = 0.27641
                .Item(64, 3) = 0.30102
                .Item(64, 4) = 0.25127
                .Item(64, 5) = 0.16832
                .Item(64, 6) = 0.10795

                .Item(65, 0) = 0.24319
                .Item(65, 1) = 0.24782
                .Item(65, 2) = 0.25735
                .Item(65, 3) = 0.28298
                .Item(65, 4) = 0.24178
                .Item(65, 5) = 0.1623
                .Item(65, 6) = 0.10321

                .Item(66, 0) = 0.22595
                .Item(66, 1) = 0.22972
                .Item(66, 2) = 0.23917
                .Item(66, 3) = 0.26541
                .Item(66, 4) = 0.23216
                .Item(66, 5) = 0.15619
                .Item(66, 6) = 0.098429

                .Item(67, 0) = 0.20911
                .Item(67, 1) = 0.21267
                .Item(67, 2) = 0.22186
                .Item(67, 3) = 0.24832
                .Item(67, 4) = 0.22243
                .Item(67, 5) = 0.15
                .Item(67, 6) = 0.093622

                .Item(68, 0) = 0.19511
                .Item(68, 1) = 0.19658
                .Item(68, 2) = 0.20536
                .Item(68, 3) = 0.23173
                .Item(68, 4) = 0.21263
                .Item(68, 5) = 0.14375
                .Item(68, 6) = 0.08879

                .Item(69, 0) = 0.17882
                .Item(69, 1) = 0.18135
                .Item(69, 2) = 0.18963
                .Item(69, 3) = 0.21563
                .Item(69, 4) = 0.20277
                .Item(69, 5) = 0.13745
                .Item(69, 6) = 0.083941

                ' Row 70 (Vr 1.4188): columns 0 to 4 lie between about 0.16 and 0.20, while
                ' columns 5 and 6 are lower, at 0.13111 and 0.079079.
                .Item(70, 0) = 0.16452
                .Item(70, 1) = 0.1669
                .Item(70, 2) = 0.17462
                .Item(70, 3) = 0.20001
                .Item(70, 4) = 0.19289
                .Item(70, 5) = 0.13111
                .Item(70, 6) = 0.079079

                .Item(71, 0) = 0.14864
                .Item(71, 1) = 0.1532
                .Item(71, 2) = 0.16026
                .Item(71, 3) = 0.18488
                .Item(71, 4) = 0.183
                .Item(71, 5) = 0.12474
                .Item(71, 6) = 0.074209

                .Item(72, 0) = 0.13859
                .Item(72, 1) = 0.14019
                .Item(72, 2) = 0.14649
                .Item(72, 3) = 0.17022
                .Item(72, 4) = 0.17312
                .Item(72, 5) = 0.11835
                .Item(72, 6) = 0.069335

                .Item(73, 0) = 0.12609
                .Item(73, 1) = 0.12778
                .Item(73, 2) = 0.13323
                .Item(73, 3) = 0.15602
                .Item(73, 4) = 0.16328
                .Item(73, 5) = 0.11195
                .Item(73, 6) = 0.064463

                .Item(74, 0) = 0.11345
                .Item(74, 1) = 0.11588
                .Item(74, 2) = 0.12044
                .Item(74, 3) = 0.14225
                .Item(74, 4) = 0.15347
                .Item(74, 5) = 0.10554
                .Item(74, 6) = 0.059596

                .Item(75, 0) = 0.1038
                .Item(75, 1) = 0.10433
                .Item(75, 2) = 0.10805
                .Item(75, 3) = 0.12892
                .Item(75, 4) = 0.14373
                .Item(75, 5) = 0.099135
                .Item(75, 6) = 0.054737

                .Item(76, 0) = 0.091704
                .Item(76, 1) = 0.092992
                .Item(76, 2) = 0.096016
                .Item(76, 3) = 0.11599
                .Item(76, 4) = 0.13405
                .Item(76, 5) = 0.092739
                .Item(76, 6) = 0.04989

                .Item(77, 0) = 0.082604
                .Item(77, 1) = 0.081745
                .Item(77, 2) = 0.084305
                .Item(77, 3) = 0.10345
                .Item(77, 4) = 0.12445
                .Item(77, 5) = 0.08636
                .Item(77, 6) = 0.045059

                .Item(78, 0) = 0.073809
                .Item(78, 1) = 0.070518
                .Item(78, 2) = 0.072888
                .Item(78, 3) = 0.091296
                .Item(78, 4) = 0.11495
                .Item(78, 5) = 0.080003
                .Item(78, 6) = 0.040245

                .Item(79, 0) = 0.060471
                .Item(79, 1) = 0.059314
                .Item(79, 2) = 0.061748
                .Item(79, 3) = 0.079497
                .Item(79, 4) = 0.10554
                .Item(79, 5) = 0.073673
                .Item(79, 6) = 0.035453

                ' Row 80 (Vr 1.5514): column 4 is now the largest entry in the row (0.096243), so
                ' the column order has reversed from the rows just past the peaks.
                .Item(80, 0) = 0.044133
                .Item(80, 1) = 0.048183
                .Item(80, 2) = 0.050873
                .Item(80, 3) = 0.068044
                .Item(80, 4) = 0.096243
                .Item(80, 5) = 0.067375
                .Item(80, 6) = 0.030684

                .Item(81, 0) = 0.034483
                .Item(81, 1) = 0.037203
                .Item(81, 2) = 0.040259
                .Item(81, 3) = 0.056921
                .Item(81, 4) = 0.087056
                .Item(81, 5) = 0.061113
                .Item(81, 6) = 0.02594

                .Item(82, 0) = 0.026243
                .Item(82, 1) = 0.026445
                .Item(82, 2) = 0.029905
                .Item(82, 3) = 0.046115
                .Item(82, 4) = 0.077987
                .Item(82, 5) = 0.054893
                .Item(82, 6) = 0.021224

                .Item(83, 0) = 0.017144
                .Item(83, 1) = 0.015978
                .Item(83, 2) = 0.01981
                .Item(83, 3) = 0.03561
                .Item(83, 4) = 0.069042
                .Item(83, 5) = 0.048716
                .Item(83, 6) = 0.016538

                ' Row 84 is the last row where all seven columns are positive.
                .Item(84, 0) = 0.0043194
                .Item(84, 1) = 0.0058633
                .Item(84, 2) = 0.0099746
                .Item(84, 3) = 0.025396
                .Item(84, 4) = 0.060224
                .Item(84, 5) = 0.042588
                .Item(84, 6) = 0.011882

                ' Column 0 turns negative again at row 85 (Vr 1.6177), just ahead of column 1 in
                ' the same row.
                .Item(85, 0) = -0.0083871
                .Item(85, 1) = -0.0038493
                ' Column 2 is still barely positive here (0.00039529) and turns negative at row
                ' 86.
                .Item(85, 2) = 0.00039529
                .Item(85, 3) = 0.01546
                .Item(85, 4) = 0.051537
                .Item(85, 5) = 0.036509
                .Item(85, 6) = 0.0072601

                .Item(86, 0) = -0.016723
                .Item(86, 1) = -0.013136
                .Item(86, 2) = -0.0089323
                .Item(86, 3) = 0.0057899
                .Item(86, 4) = 0.042985
                .Item(86, 5) = 0.030485
                .Item(86, 6) = 0.0026722

                .Item(87, 0) = -0.024258
                .Item(87, 1) = -0.022013
                .Item(87, 2) = -0.018015
                ' Column 3 turns negative at row 87 (Vr 1.6442). Column 6 does the same in this
                ' row.
                .Item(87, 3) = -0.0036237
                .Item(87, 4) = 0.034568
                .Item(87, 5) = 0.024515
                ' Column 6 turns negative here, the same row as column 3. Columns 4 and 5 stay
                ' positive until row 92.
                .Item(87, 6) = -0.0018799

                .Item(88, 0) = -0.031381
                .Item(88, 1) = -0.030536
                .Item(88, 2) = -0.026862
                .Item(88, 3) = -0.012791
                .Item(88, 4) = 0.02629
                .Item(88, 5) = 0.018604
                .Item(88, 6) = -0.0063951

                .Item(89, 0) = -0.039101
                .Item(89, 1) = -0.038785
                .Item(89, 2) = -0.035484
                .Item(89, 3) = -0.021721
                .Item(89, 4) = 0.018151
                .Item(89, 5) = 0.012752
                .Item(89, 6) = -0.010872

                .Item(90, 0) = -0.046957
                .Item(90, 1) = -0.046845
                .Item(90, 2) = -0.04389
                .Item(90, 3) = -0.030424
                .Item(90, 4) = 0.010152
                .Item(90, 5) = 0.0069612
                .Item(90, 6) = -0.01531

                .Item(91, 0) = -0.054784
                .Item(91, 1) = -0.054781
                .Item(91, 2) = -0.052093
                .Item(91, 3) = -0.038906
                .Item(91, 4) = 0.0022955
                .Item(91, 5) = 0.001233
                .Item(91, 6) = -0.019708

                .Item(92, 0) = -0.062609
                .Item(92, 1) = -0.06263
                .Item(92, 2) = -0.060101
                .Item(92, 3) = -0.047175
                ' Column 4 turns negative at row 92 (Vr 1.7105). Column 5 does the same in this
                ' row, so from here every column is negative.
                .Item(92, 4) = -0.0054198
                .Item(92, 5) = -0.0044315
                .Item(92, 6) = -0.024065

                .Item(93, 0) = -0.070406
                .Item(93, 1) = -0.070397
                .Item(93, 2) = -0.067922
                .Item(93, 3) = -0.055239
                .Item(93, 4) = -0.012994
                .Item(93, 5) = -0.010031
                .Item(93, 6) = -0.028381

                .Item(94, 0) = -0.07834
                .Item(94, 1) = -0.078065
                .Item(94, 2) = -0.075565
                .Item(94, 3) = -0.063103
                .Item(94, 4) = -0.020426
                .Item(94, 5) = -0.015566
                .Item(94, 6) = -0.032654

                .Item(95, 0) = -0.086871
                .Item(95, 1) = -0.085605
                .Item(95, 2) = -0.083034
                .Item(95, 3) = -0.070775
                .Item(95, 4) = -0.027718
                .Item(95, 5) = -0.021034
                .Item(95, 6) = -0.036884

                .Item(96, 0) = -0.094899
                .Item(96, 1) = -0.09299
                .Item(96, 2) = -0.090336
                .Item(96, 3) = -0.078259
                .Item(96, 4) = -0.034869
                .Item(96, 5) = -0.026435
                .Item(96, 6) = -0.04107

                .Item(97, 0) = -0.10246
                .Item(97, 1) = -0.1002
                .Item(97, 2) = -0.097473
                .Item(97, 3) = -0.085562
                .Item(97, 4) = -0.041882
                .Item(97, 5) = -0.03177
                .Item(97, 6) = -0.045213

                .Item(98, 0) = -0.10779
                .Item(98, 1) = -0.10722
                .Item(98, 2) = -0.10445
                .Item(98, 3) = -0.092687
                .Item(98, 4) = -0.048756
                .Item(98, 5) = -0.037037
                .Item(98, 6) = -0.049311

                ' Row 99 (Vr 1.8033): all columns are negative. Columns 0 to 3 lie between
                ' -0.11324 and -0.099639, and columns 4 to 6 lie between -0.055494 and -0.042237.
                .Item(99, 0) = -0.11324
                .Item(99, 1) = -0.11407
                .Item(99, 2) = -0.11127
                .Item(99, 3) = -0.099639
                .Item(99, 4) = -0.055494
                .Item(99, 5) = -0.042237
                .Item(99, 6) = -0.053364

                .Item(aint, 0) = -0.12177
                .Item(aint, 1) = -0.12073
                .Item(aint, 2) = -0.11793
                .Item(aint, 3) = -0.10642
                .Item(aint, 4) = -0.062097
                .Item(aint, 5) = -0.04737
                .Item(aint, 6) = -0.057371

                ' From about row 101 on, each column falls steadily with Vr, by about 0.004 to
                ' 0.005 per row, with no further sign changes.
                .Item(101, 0) = -0.13018
                .Item(101, 1) = -0.12723
                .Item(101, 2) = -0.12444
                .Item(101, 3) = -0.11304
                .Item(101, 4) = -0.068566
                .Item(101, 5) = -0.052435
                .Item(101, 6) = -0.061333

                .Item(102, 0) = -0.13484
                .Item(102, 1) = -0.13356
                .Item(102, 2) = -0.1308
                .Item(102, 3) = -0.1195
                .Item(102, 4) = -0.074903
                .Item(102, 5) = -0.057434
                .Item(102, 6) = -0.065249

                .Item(103, 0) = -0.13931
                .Item(103, 1) = -0.13974
                .Item(103, 2) = -0.13702
                .Item(103, 3) = -0.1258
                .Item(103, 4) = -0.081111
                .Item(103, 5) = -0.062365
                .Item(103, 6) = -0.069118

                .Item(104, 0) = -0.14592
                .Item(104, 1) = -0.14578
                .Item(104, 2) = -0.14309
                .Item(104, 3) = -0.13195
                .Item(104, 4) = -0.08719
                .Item(104, 5) = -0.06723
                .Item(104, 6) = -0.072941

                .Item(105, 0) = -0.15228
                .Item(105, 1) = -0.15166
                .Item(105, 2) = -0.14903
                .Item(105, 3) = -0.13794
                .Item(105, 4) = -0.093143
                .Item(105, 5) = -0.072029
                .Item(105, 6) = -0.076718

                .Item(106, 0) = -0.15911
                .Item(106, 1) = -0.15741
                .Item(106, 2) = -0.15482
                .Item(106, 3) = -0.14379
                .Item(106, 4) = -0.098972
                .Item(106, 5) = -0.076763
                .Item(106, 6) = -0.080447

                .Item(107, 0) = -0.16514
                .Item(107, 1) = -0.163
                .Item(107, 2) = -0.16049
                .Item(107, 3) = -0.14948
                .Item(107, 4) = -0.10468
                .Item(107, 5) = -0.081431
                .Item(107, 6) = -0.08413

                .Item(108, 0) = -0.16959
                .Item(108, 1) = -0.16847
                .Item(108, 2) = -0.16603
                .Item(108, 3) = -0.15504
                .Item(108, 4) = -0.11027
                .Item(108, 5) = -0.086034
                .Item(108, 6) = -0.087765

                .Item(109, 0) = -0.17396
                .Item(109, 1) = -0.17382
                .Item(109, 2) = -0.17144
                .Item(109, 3) = -0.16045
                .Item(109, 4) = -0.11574
                .Item(109, 5) = -0.090573
                .Item(109, 6) = -0.091353

                ' Row 110 (Vr 1.9492): columns 0 and 1 differ by only 0.00004 (-0.1791 and
                ' -0.17906). Columns 5 and 6 are nearly equal as well.
                .Item(110, 0) = -0.1791
                .Item(110, 1) = -0.17906
                .Item(110, 2) = -0.17672
                .Item(110, 3) = -0.16572
                .Item(110, 4) = -0.12109
                .Item(110, 5) = -0.095049
                .Item(110, 6) = -0.094894

                .Item(111, 0) = -0.18435
                .Item(111, 1) = -0.1842
                .Item(111, 2) = -0.18188
                .Item(111, 3) = -0.17086
                .Item(111, 4) = -0.12633
                .Item(111, 5) = -0.099462
                .Item(111, 6) = -0.098387

                .Item(112, 0) = -0.18957
                .Item(112, 1) = -0.18926
                .Item(112, 2) = -0.18692
                .Item(112, 3) = -0.17585
                .Item(112, 4) = -0.13147
                .Item(112, 5) = -0.10381
                .Item(112, 6) = -0.10183

                .Item(113, 0) = -0.19478
                .Item(113, 1) = -0.19423
                .Item(113, 2) = -0.19184
                .Item(113, 3) = -0.18072
                .Item(113, 4) = -0.13649
                .Item(113, 5) = -0.1081
                .Item(113, 6) = -0.10523

                .Item(114, 0) = -0.20003
                .Item(114, 1) = -0.1991
                .Item(114, 2) = -0.19663
                .Item(114, 3) = -0.18545
                .Item(114, 4) = -0.14141
                .Item(114, 5) = -0.11233
                .Item(114, 6) = -0.10858

                .Item(115, 0) = -0.20516
                .Item(115, 1) = -0.20386
                .Item(115, 2) = -0.20131
                .Item(115, 3) = -0.19006
                .Item(115, 4) = -0.14622
                .Item(115, 5) = -0.1165
                .Item(115, 6) = -0.11189

                .Item(116, 0) = -0.20959
                .Item(116, 1) = -0.20851
                .Item(116, 2) = -0.20585
                .Item(116, 3) = -0.19453
                .Item(116, 4) = -0.15094
                .Item(116, 5) = -0.1206
                .Item(116, 6) = -0.11515

                .Item(117, 0) = -0.21391
                .Item(117, 1) = -0.21303
                .Item(117, 2) = -0.21027
                .Item(117, 3) = -0.19888
                .Item(117, 4) = -0.15556
                .Item(117, 5) = -0.12465
                .Item(117, 6) = -0.11836

                .Item(118, 0) = -0.21826
                .Item(118, 1) = -0.21743
                .Item(118, 2) = -0.21457
                .Item(118, 3) = -0.20311
                .Item(118, 4) = -0.16008
                .Item(118, 5) = -0.12864
                .Item(118, 6) = -0.12152

                .Item(119, 0) = -0.22261
                .Item(119, 1) = -0.22168
                .Item(119, 2) = -0.21873
                .Item(119, 3) = -0.20722
                .Item(119, 4) = -0.1645
                .Item(119, 5) = -0.13257
                .Item(119, 6) = -0.12464

                .Item(120, 0) = -0.22698
                .Item(120, 1) = -0.22581
                .Item(120, 2) = -0.22277
                .Item(120, 3) = -0.21121
                .Item(120, 4) = -0.16884
                .Item(120, 5) = -0.13645
                .Item(120, 6) = -0.12771

                ' The last Kao row, 121, pairs with Vr 2.095. All seven columns are negative, from
                ' -0.23125 at Iv 0 to -0.13073 at Iv 0.4.
                .Item(121, 0) = -0.23125
                .Item(121, 1) = -0.22979
                .Item(121, 2) = -0.22667
                .Item(121, 3) = -0.21509
                .Item(121, 4) = -0.17308
                .Item(121, 5) = -0.14026
                ' Bottom-right cell of the grid, Item(121, 6), at Vr 2.095 and Iv 0.4. No cell is
                ' written beyond row 121 or column 6.
                .Item(121, 6) = -0.13073
            End With


        End Sub
#End Region

    End Class

End Module
