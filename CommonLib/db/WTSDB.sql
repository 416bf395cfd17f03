-- The product database that Scaler reads through clsDB (set_product, get_product, get_validDt,
-- get_SourceDt). The build turns this file into WTSDB.mdb beside the executables with the sqlite3
-- tool (Directory.Build.targets, CreateProductDb).
-- Column types follow what Scaler reads with Field<T>: INT is read as Int32, BOOLEAN as Boolean,
-- TEXT as String; no column may be NULL.

CREATE TABLE ProductType (
    "Index" INT PRIMARY KEY,
    ProductLabel TEXT NOT NULL,
    ProductName TEXT NOT NULL,
    FixedLockInput TEXT NOT NULL,    -- chips of fixed lock inputs, comma separated, ended by 0
    LockSource TEXT NOT NULL,        -- first chips of lock source groups, ended by 0
    Outputs INT NOT NULL,
    Windows INT NOT NULL,
    Presets INT NOT NULL,
    Macros INT NOT NULL,
    Logos INT NOT NULL,
    Testcards INT NOT NULL,
    HasLabels BOOLEAN NOT NULL,
    HasLock BOOLEAN NOT NULL,
    HasKeyers BOOLEAN NOT NULL,
    HasBorders BOOLEAN NOT NULL,
    HasHDCP BOOLEAN NOT NULL,
    HasTrans BOOLEAN NOT NULL,
    HasABBus BOOLEAN NOT NULL,
    HasEdgeBlend BOOLEAN NOT NULL,
    HasAudioEmbedding BOOLEAN NOT NULL,
    IsGL BOOLEAN NOT NULL,
    WindowZ BOOLEAN NOT NULL
);

-- Index is the product type the unit reports (command 196). Named by the code: 106 the 2450A
-- with four-side blending, 114 the unit with the audio bar, 126 the 8000 family, whose model then
-- comes from command 562 as one of the labels of Scaler.Product_lbl_8000 (entry 0 is the unknown
-- one, so row 126 carries it). Scaler derives the rest from the label and the output count:
-- 6104/6204/750/760 and two-output 2375 units are SIS units; other two-output units are 7000
-- units, with "8000" in the label 8000 units; 7300/7310 carry audio.
INSERT INTO ProductType VALUES
--  Index Label              Name                 Fixed Lock Out Win Pre Mac Logo TC  Labels Lock   Keyers Borders HDCP  Trans  ABBus  Blend  AudioEmb GL    WindowZ
    (100, '2375',            '2375 scaler',       '0', '0', 1,  1,  16, 0,  0,   0,  FALSE, TRUE,  FALSE, FALSE, FALSE, FALSE, FALSE, FALSE, FALSE, FALSE, FALSE),
    (101, '2375A',           '2375A scaler',      '0', '0', 2,  1,  16, 0,  0,   4,  FALSE, TRUE,  FALSE, FALSE, FALSE, FALSE, FALSE, FALSE, FALSE, FALSE, FALSE),
    (102, '3300',            '3300 scaler',       '0', '0', 1,  1,  16, 0,  0,   0,  FALSE, FALSE, FALSE, FALSE, FALSE, FALSE, FALSE, FALSE, FALSE, FALSE, FALSE),
    (103, '6104',            '6104 scaler',       '0', '0', 1,  4,  16, 0,  0,   4,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE, FALSE, FALSE, FALSE, FALSE, FALSE, TRUE),
    (104, '6104A',           '6104A scaler',      '0', '0', 1,  4,  16, 0,  0,   4,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE, FALSE, FALSE, FALSE, FALSE, FALSE, TRUE),
    (105, '750',             '750 scaler',        '0', '0', 1,  4,  16, 0,  0,   4,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE, FALSE, FALSE, FALSE, FALSE, FALSE, TRUE),
    (106, '2450A',           '2450A scaler',      '0', '0', 1,  1,  16, 0,  0,   0,  FALSE, TRUE,  FALSE, FALSE, FALSE, FALSE, FALSE, TRUE,  FALSE, FALSE, FALSE),
    (107, '760',             '760 scaler',        '0', '0', 1,  2,  16, 0,  0,   4,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE, FALSE, FALSE, FALSE, FALSE, FALSE, FALSE),
    (108, '7300',            '7300 scaler',       '0', '0', 2,  2,  16, 0,  2,   0,  FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE, FALSE, FALSE, FALSE, FALSE),
    (109, '7310',            '7310 scaler',       '0', '0', 2,  2,  16, 0,  2,   0,  FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE, FALSE, FALSE, FALSE, FALSE),
    (114, '6204',            '6204 scaler',       '0', '0', 1,  4,  16, 0,  0,   4,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE, FALSE, FALSE, FALSE, TRUE,  FALSE, TRUE),
    (126, 'C2-8000-UNKNOWN', '8000 scaler',       '0', '0', 2,  4,  16, 16, 4,   8,  TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE, TRUE),
    (127, 'C2-8110',         '8110 scaler',       '0', '0', 2,  4,  16, 16, 4,   8,  TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE, TRUE),
    (128, 'C2-8120',         '8120 scaler',       '0', '0', 2,  4,  16, 16, 4,   8,  TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE, TRUE),
    (129, 'C2-8130',         '8130 scaler',       '0', '0', 2,  4,  16, 16, 4,   8,  TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE, TRUE),
    (130, 'C2-8160',         '8160 scaler',       '0', '0', 2,  4,  16, 16, 4,   8,  TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE, TRUE),
    (131, 'C2-8210',         '8210 scaler',       '0', '0', 2,  4,  16, 16, 4,   8,  TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE, TRUE),
    (132, 'C2-8260',         '8260 scaler',       '0', '0', 2,  4,  16, 16, 4,   8,  TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE, TRUE);

-- The commands of clsDataType.UserCommands that the tools read or write.
-- Adjust FALSE: a window command, read for every window (Scaler.valid_Dt).
-- Adjust TRUE: a source command. It applies to an input type where that type's column is FALSE
-- (RGB_Dt, Video_Dt, SDI_Dt and UNI_Dt, DVI_Dt, TC_Dt), and to the audio sources where
-- AudioAdjustment is TRUE (Audio_Dt).
-- Scaler adds the border, tally, AB bus, edge blend, logo and some source commands itself
-- (Add_*_dt); Scaler.add_moreSourceDt adds 576 to every input type, 163 to SDI and DVI, 579 to
-- DVI and 220 to test cards. Those are left out here: a second copy in a source list would put
-- sync_input_settings' values out of step with its commands.
CREATE TABLE DataTypes (
    dt INT PRIMARY KEY,
    Adjust BOOLEAN NOT NULL,
    RGB BOOLEAN NOT NULL,
    VIDEO BOOLEAN NOT NULL,
    SDI BOOLEAN NOT NULL,
    DVI BOOLEAN NOT NULL,
    TESTCARD BOOLEAN NOT NULL,
    AudioAdjustment BOOLEAN NOT NULL
);

-- Window commands:          dt   Adjust RGB    VIDEO  SDI    DVI    TESTCARD Audio
INSERT INTO DataTypes VALUES (129, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),  -- pending and current output resolution, main source
                             (130, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),
                             (131, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),
                             (159, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),  -- pan, position
                             (160, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),
                             (218, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),
                             (219, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),
                             (226, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),  -- output type, input resolution, front panel lock
                             (248, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),
                             (252, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),
                             (258, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),  -- shrink mode, zoom and shrink
                             (259, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),
                             (260, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),
                             (261, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),
                             (262, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),
                             (265, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),  -- mode, lock mode, window channel, audio follow source
                             (266, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),
                             (267, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),
                             (278, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),
                             (315, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),  -- background colour
                             (316, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),
                             (317, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),
                             (324, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),  -- layer, lock source, buffered resolution, shrink on
                             (329, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),
                             (394, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),
                             (398, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),
                             (539, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),  -- pixel window in and out
                             (540, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),
                             (541, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),
                             (542, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),
                             (543, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),
                             (544, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),
                             (545, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),
                             (546, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),
                             (547, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),  -- crop
                             (548, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),
                             (175, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),  -- keyer minimum and maximum
                             (176, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),
                             (177, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),
                             (178, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),
                             (179, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),
                             (180, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),
                             (289, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),  -- keyer softness, invert, on
                             (290, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),
                             (291, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),
                             (292, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),
                             (293, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),
                             (294, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),
                             (295, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),
                             (245, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),  -- transition time, type, direction, wipe size
                             (274, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),
                             (325, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),
                             (326, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),
                             (563, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),  -- HDCP on the output
                             (515, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),  -- audio source, window volume and on
                             (518, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),
                             (519, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),
                             (523, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),  -- SDI/AES output channels
                             (524, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),
                             (525, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),
                             (526, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),
                             (527, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),
                             (528, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),
                             (529, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),
                             (530, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),
                             (594, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE),  -- audio bar
                             (665, FALSE, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  FALSE);  -- 3D extraction

-- Source commands:           dt   Adjust RGB    VIDEO  SDI    DVI    TESTCARD Audio
INSERT INTO DataTypes VALUES (163, TRUE,  FALSE, FALSE, TRUE,  TRUE,  TRUE,  FALSE),  -- on loss
                             (182, TRUE,  FALSE, FALSE, FALSE, FALSE, TRUE,  FALSE),  -- trims
                             (183, TRUE,  FALSE, FALSE, FALSE, FALSE, TRUE,  FALSE),
                             (222, TRUE,  FALSE, FALSE, FALSE, FALSE, TRUE,  FALSE),
                             (223, TRUE,  FALSE, FALSE, FALSE, FALSE, TRUE,  FALSE),
                             (254, TRUE,  FALSE, TRUE,  TRUE,  TRUE,  TRUE,  FALSE),  -- autoset
                             (138, TRUE,  TRUE,  FALSE, TRUE,  TRUE,  TRUE,  FALSE),  -- CV/YC standard
                             (193, TRUE,  TRUE,  FALSE, TRUE,  FALSE, TRUE,  FALSE),  -- input type
                             (567, TRUE,  TRUE,  TRUE,  TRUE,  FALSE, TRUE,  FALSE),  -- HDCP
                             (582, TRUE,  FALSE, FALSE, FALSE, FALSE, TRUE,  FALSE),  -- label font
                             (583, TRUE,  FALSE, FALSE, FALSE, FALSE, TRUE,  FALSE),  -- label colours
                             (584, TRUE,  FALSE, FALSE, FALSE, FALSE, TRUE,  FALSE),
                             (585, TRUE,  FALSE, FALSE, FALSE, FALSE, TRUE,  FALSE),  -- label size
                             (586, TRUE,  FALSE, FALSE, FALSE, FALSE, TRUE,  FALSE),
                             (589, TRUE,  FALSE, FALSE, FALSE, FALSE, TRUE,  FALSE),  -- label position
                             (590, TRUE,  FALSE, FALSE, FALSE, FALSE, TRUE,  FALSE),
                             (531, TRUE,  FALSE, FALSE, FALSE, FALSE, TRUE,  FALSE),  -- audio channels
                             (532, TRUE,  FALSE, FALSE, FALSE, FALSE, TRUE,  FALSE),
                             (533, TRUE,  FALSE, FALSE, FALSE, FALSE, TRUE,  FALSE),
                             (534, TRUE,  FALSE, FALSE, FALSE, FALSE, TRUE,  FALSE),
                             (535, TRUE,  FALSE, FALSE, FALSE, FALSE, TRUE,  FALSE),
                             (536, TRUE,  FALSE, FALSE, FALSE, FALSE, TRUE,  FALSE),
                             (537, TRUE,  FALSE, FALSE, FALSE, FALSE, TRUE,  FALSE),
                             (538, TRUE,  FALSE, FALSE, FALSE, FALSE, TRUE,  FALSE),
                             (516, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  TRUE),   -- audio delay
                             (517, TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  TRUE,  TRUE);   -- audio volume

-- Which commands each product takes: a set shared by every product, then one per feature.
CREATE TABLE ProductValidDT (
    ProductType INT NOT NULL,
    dt INT NOT NULL,
    PRIMARY KEY (ProductType, dt)
);

INSERT INTO ProductValidDT SELECT p."Index", d.dt FROM ProductType p, DataTypes d
    WHERE d.dt IN (129, 130, 131, 159, 160, 218, 219, 226, 248, 252, 258, 259, 260, 261, 262, 265,
                   266, 267, 278, 315, 316, 317, 324, 329, 394, 398, 539, 540, 541, 542, 543, 544,
                   545, 546, 547, 548, 163, 182, 183, 222, 223, 254, 138, 193)
       OR (p.HasKeyers AND d.dt IN (175, 176, 177, 178, 179, 180, 289, 290, 291, 292, 293, 294, 295))
       OR (p.HasTrans AND d.dt IN (245, 274, 325, 326))
       OR (p.HasHDCP AND d.dt IN (563, 567))
       OR (p.HasLabels AND d.dt IN (582, 583, 584, 585, 586, 589, 590))
       OR ((p.ProductLabel LIKE '%7300%' OR p.ProductLabel LIKE '%7310%')
           AND d.dt IN (515, 518, 519, 523, 524, 525, 526, 527, 528, 529, 530,
                        531, 532, 533, 534, 535, 536, 537, 538, 516, 517))
       OR (p."Index" = 114 AND d.dt = 594)
       OR ((p.ProductLabel LIKE '%6104%' OR p.ProductLabel LIKE '%6204%'
            OR p.ProductLabel LIKE '%750%' OR p.ProductLabel LIKE 'C2-8%') AND d.dt = 665);
