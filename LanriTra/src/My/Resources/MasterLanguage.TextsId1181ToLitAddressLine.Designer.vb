Option Strict On
Option Explicit On


Namespace My.Resources

    Partial Public Class MasterLanguage

        Public Shared ReadOnly Property Id1181() As String
            Get
                Return ResourceManager.GetString("Id1181", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1182() As String
            Get
                Return ResourceManager.GetString("Id1182", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1183() As String
            Get
                Return ResourceManager.GetString("Id1183", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1184() As String
            Get
                Return ResourceManager.GetString("Id1184", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1185() As String
            Get
                Return ResourceManager.GetString("Id1185", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1186() As String
            Get
                Return ResourceManager.GetString("Id1186", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1187() As String
            Get
                Return ResourceManager.GetString("Id1187", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1188() As String
            Get
                Return ResourceManager.GetString("Id1188", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1189() As String
            Get
                Return ResourceManager.GetString("Id1189", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1190() As String
            Get
                Return ResourceManager.GetString("Id1190", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1196() As String
            Get
                Return ResourceManager.GetString("Id1196", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1197() As String
            Get
                Return ResourceManager.GetString("Id1197", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1199() As String
            Get
                Return ResourceManager.GetString("Id1199", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1200() As String
            Get
                Return ResourceManager.GetString("Id1200", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1207() As String
            Get
                Return ResourceManager.GetString("Id1207", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1209() As String
            Get
                Return ResourceManager.GetString("Id1209", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1210() As String
            Get
                Return ResourceManager.GetString("Id1210", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1217() As String
            Get
                Return ResourceManager.GetString("Id1217", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1222() As String
            Get
                Return ResourceManager.GetString("Id1222", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1223() As String
            Get
                Return ResourceManager.GetString("Id1223", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1224() As String
            Get
                Return ResourceManager.GetString("Id1224", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1225() As String
            Get
                Return ResourceManager.GetString("Id1225", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1226() As String
            Get
                Return ResourceManager.GetString("Id1226", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1227() As String
            Get
                Return ResourceManager.GetString("Id1227", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1228() As String
            Get
                Return ResourceManager.GetString("Id1228", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1229() As String
            Get
                Return ResourceManager.GetString("Id1229", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1230() As String
            Get
                Return ResourceManager.GetString("Id1230", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1231() As String
            Get
                Return ResourceManager.GetString("Id1231", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1232() As String
            Get
                Return ResourceManager.GetString("Id1232", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1233() As String
            Get
                Return ResourceManager.GetString("Id1233", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1234() As String
            Get
                Return ResourceManager.GetString("Id1234", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1235() As String
            Get
                Return ResourceManager.GetString("Id1235", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1236() As String
            Get
                Return ResourceManager.GetString("Id1236", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1237() As String
            Get
                Return ResourceManager.GetString("Id1237", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1238() As String
            Get
                Return ResourceManager.GetString("Id1238", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1239() As String
            Get
                Return ResourceManager.GetString("Id1239", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1240() As String
            Get
                Return ResourceManager.GetString("Id1240", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1241() As String
            Get
                Return ResourceManager.GetString("Id1241", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1242() As String
            Get
                Return ResourceManager.GetString("Id1242", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1243() As String
            Get
                Return ResourceManager.GetString("Id1243", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1244() As String
            Get
                Return ResourceManager.GetString("Id1244", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1245() As String
            Get
                Return ResourceManager.GetString("Id1245", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1246() As String
            Get
                Return ResourceManager.GetString("Id1246", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1248() As String
            Get
                Return ResourceManager.GetString("Id1248", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1249() As String
            Get
                Return ResourceManager.GetString("Id1249", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1250() As String
            Get
                Return ResourceManager.GetString("Id1250", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1251() As String
            Get
                Return ResourceManager.GetString("Id1251", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1252() As String
            Get
                Return ResourceManager.GetString("Id1252", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1253() As String
            Get
                Return ResourceManager.GetString("Id1253", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1254() As String
            Get
                Return ResourceManager.GetString("Id1254", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1255() As String
            Get
                Return ResourceManager.GetString("Id1255", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1256() As String
            Get
                Return ResourceManager.GetString("Id1256", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1257() As String
            Get
                Return ResourceManager.GetString("Id1257", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1258() As String
            Get
                Return ResourceManager.GetString("Id1258", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1259() As String
            Get
                Return ResourceManager.GetString("Id1259", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1260() As String
            Get
                Return ResourceManager.GetString("Id1260", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1261() As String
            Get
                Return ResourceManager.GetString("Id1261", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1262() As String
            Get
                Return ResourceManager.GetString("Id1262", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1263() As String
            Get
                Return ResourceManager.GetString("Id1263", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1264() As String
            Get
                Return ResourceManager.GetString("Id1264", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1265() As String
            Get
                Return ResourceManager.GetString("Id1265", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1266() As String
            Get
                Return ResourceManager.GetString("Id1266", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1267() As String
            Get
                Return ResourceManager.GetString("Id1267", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1268() As String
            Get
                Return ResourceManager.GetString("Id1268", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1269() As String
            Get
                Return ResourceManager.GetString("Id1269", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1270() As String
            Get
                Return ResourceManager.GetString("Id1270", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1271() As String
            Get
                Return ResourceManager.GetString("Id1271", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1272() As String
            Get
                Return ResourceManager.GetString("Id1272", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1273() As String
            Get
                Return ResourceManager.GetString("Id1273", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1274() As String
            Get
                Return ResourceManager.GetString("Id1274", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1275() As String
            Get
                Return ResourceManager.GetString("Id1275", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1276() As String
            Get
                Return ResourceManager.GetString("Id1276", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1277() As String
            Get
                Return ResourceManager.GetString("Id1277", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1278() As String
            Get
                Return ResourceManager.GetString("Id1278", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1279() As String
            Get
                Return ResourceManager.GetString("Id1279", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1280() As String
            Get
                Return ResourceManager.GetString("Id1280", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1281() As String
            Get
                Return ResourceManager.GetString("Id1281", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1282() As String
            Get
                Return ResourceManager.GetString("Id1282", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1283() As String
            Get
                Return ResourceManager.GetString("Id1283", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1284() As String
            Get
                Return ResourceManager.GetString("Id1284", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1285() As String
            Get
                Return ResourceManager.GetString("Id1285", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1287() As String
            Get
                Return ResourceManager.GetString("Id1287", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1288() As String
            Get
                Return ResourceManager.GetString("Id1288", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1289() As String
            Get
                Return ResourceManager.GetString("Id1289", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1290() As String
            Get
                Return ResourceManager.GetString("Id1290", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1291() As String
            Get
                Return ResourceManager.GetString("Id1291", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1292() As String
            Get
                Return ResourceManager.GetString("Id1292", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1293() As String
            Get
                Return ResourceManager.GetString("Id1293", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1294() As String
            Get
                Return ResourceManager.GetString("Id1294", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1295() As String
            Get
                Return ResourceManager.GetString("Id1295", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1296() As String
            Get
                Return ResourceManager.GetString("Id1296", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1297() As String
            Get
                Return ResourceManager.GetString("Id1297", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1298() As String
            Get
                Return ResourceManager.GetString("Id1298", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1299() As String
            Get
                Return ResourceManager.GetString("Id1299", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1300() As String
            Get
                Return ResourceManager.GetString("Id1300", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1301() As String
            Get
                Return ResourceManager.GetString("Id1301", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1302() As String
            Get
                Return ResourceManager.GetString("Id1302", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1303() As String
            Get
                Return ResourceManager.GetString("Id1303", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1304() As String
            Get
                Return ResourceManager.GetString("Id1304", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1305() As String
            Get
                Return ResourceManager.GetString("Id1305", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1306() As String
            Get
                Return ResourceManager.GetString("Id1306", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1307() As String
            Get
                Return ResourceManager.GetString("Id1307", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1308() As String
            Get
                Return ResourceManager.GetString("Id1308", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1309() As String
            Get
                Return ResourceManager.GetString("Id1309", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1310() As String
            Get
                Return ResourceManager.GetString("Id1310", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1311() As String
            Get
                Return ResourceManager.GetString("Id1311", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1312() As String
            Get
                Return ResourceManager.GetString("Id1312", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1313() As String
            Get
                Return ResourceManager.GetString("Id1313", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1314() As String
            Get
                Return ResourceManager.GetString("Id1314", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1315() As String
            Get
                Return ResourceManager.GetString("Id1315", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1316() As String
            Get
                Return ResourceManager.GetString("Id1316", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1317() As String
            Get
                Return ResourceManager.GetString("Id1317", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1318() As String
            Get
                Return ResourceManager.GetString("Id1318", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1319() As String
            Get
                Return ResourceManager.GetString("Id1319", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1320() As String
            Get
                Return ResourceManager.GetString("Id1320", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1321() As String
            Get
                Return ResourceManager.GetString("Id1321", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1322() As String
            Get
                Return ResourceManager.GetString("Id1322", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1323() As String
            Get
                Return ResourceManager.GetString("Id1323", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1324() As String
            Get
                Return ResourceManager.GetString("Id1324", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1325() As String
            Get
                Return ResourceManager.GetString("Id1325", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1326() As String
            Get
                Return ResourceManager.GetString("Id1326", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1327() As String
            Get
                Return ResourceManager.GetString("Id1327", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1328() As String
            Get
                Return ResourceManager.GetString("Id1328", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1329() As String
            Get
                Return ResourceManager.GetString("Id1329", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1330() As String
            Get
                Return ResourceManager.GetString("Id1330", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1331() As String
            Get
                Return ResourceManager.GetString("Id1331", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1332() As String
            Get
                Return ResourceManager.GetString("Id1332", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1333() As String
            Get
                Return ResourceManager.GetString("Id1333", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1361() As String
            Get
                Return ResourceManager.GetString("Id1361", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1362() As String
            Get
                Return ResourceManager.GetString("Id1362", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1363() As String
            Get
                Return ResourceManager.GetString("Id1363", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1364() As String
            Get
                Return ResourceManager.GetString("Id1364", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1365() As String
            Get
                Return ResourceManager.GetString("Id1365", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1366() As String
            Get
                Return ResourceManager.GetString("Id1366", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1367() As String
            Get
                Return ResourceManager.GetString("Id1367", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1368() As String
            Get
                Return ResourceManager.GetString("Id1368", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1369() As String
            Get
                Return ResourceManager.GetString("Id1369", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1370() As String
            Get
                Return ResourceManager.GetString("Id1370", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1371() As String
            Get
                Return ResourceManager.GetString("Id1371", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1372() As String
            Get
                Return ResourceManager.GetString("Id1372", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1373() As String
            Get
                Return ResourceManager.GetString("Id1373", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1400() As String
            Get
                Return ResourceManager.GetString("Id1400", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1401() As String
            Get
                Return ResourceManager.GetString("Id1401", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1410() As String
            Get
                Return ResourceManager.GetString("Id1410", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1411() As String
            Get
                Return ResourceManager.GetString("Id1411", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1412() As String
            Get
                Return ResourceManager.GetString("Id1412", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1413() As String
            Get
                Return ResourceManager.GetString("Id1413", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1414() As String
            Get
                Return ResourceManager.GetString("Id1414", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1415() As String
            Get
                Return ResourceManager.GetString("Id1415", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1416() As String
            Get
                Return ResourceManager.GetString("Id1416", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1417() As String
            Get
                Return ResourceManager.GetString("Id1417", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1418() As String
            Get
                Return ResourceManager.GetString("Id1418", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1419() As String
            Get
                Return ResourceManager.GetString("Id1419", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1420() As String
            Get
                Return ResourceManager.GetString("Id1420", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1421() As String
            Get
                Return ResourceManager.GetString("Id1421", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1422() As String
            Get
                Return ResourceManager.GetString("Id1422", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1423() As String
            Get
                Return ResourceManager.GetString("Id1423", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1424() As String
            Get
                Return ResourceManager.GetString("Id1424", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1425() As String
            Get
                Return ResourceManager.GetString("Id1425", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1426() As String
            Get
                Return ResourceManager.GetString("Id1426", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1427() As String
            Get
                Return ResourceManager.GetString("Id1427", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1428() As String
            Get
                Return ResourceManager.GetString("Id1428", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1429() As String
            Get
                Return ResourceManager.GetString("Id1429", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1430() As String
            Get
                Return ResourceManager.GetString("Id1430", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1431() As String
            Get
                Return ResourceManager.GetString("Id1431", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1432() As String
            Get
                Return ResourceManager.GetString("Id1432", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1433() As String
            Get
                Return ResourceManager.GetString("Id1433", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1434() As String
            Get
                Return ResourceManager.GetString("Id1434", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1450() As String
            Get
                Return ResourceManager.GetString("Id1450", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1451() As String
            Get
                Return ResourceManager.GetString("Id1451", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1461() As String
            Get
                Return ResourceManager.GetString("Id1461", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1462() As String
            Get
                Return ResourceManager.GetString("Id1462", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1463() As String
            Get
                Return ResourceManager.GetString("Id1463", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1464() As String
            Get
                Return ResourceManager.GetString("Id1464", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1465() As String
            Get
                Return ResourceManager.GetString("Id1465", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1466() As String
            Get
                Return ResourceManager.GetString("Id1466", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1467() As String
            Get
                Return ResourceManager.GetString("Id1467", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1468() As String
            Get
                Return ResourceManager.GetString("Id1468", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1469() As String
            Get
                Return ResourceManager.GetString("Id1469", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1470() As String
            Get
                Return ResourceManager.GetString("Id1470", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1471() As String
            Get
                Return ResourceManager.GetString("Id1471", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1472() As String
            Get
                Return ResourceManager.GetString("Id1472", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1473() As String
            Get
                Return ResourceManager.GetString("Id1473", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1474() As String
            Get
                Return ResourceManager.GetString("Id1474", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1475() As String
            Get
                Return ResourceManager.GetString("Id1475", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1476() As String
            Get
                Return ResourceManager.GetString("Id1476", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1477() As String
            Get
                Return ResourceManager.GetString("Id1477", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1478() As String
            Get
                Return ResourceManager.GetString("Id1478", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1479() As String
            Get
                Return ResourceManager.GetString("Id1479", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1480() As String
            Get
                Return ResourceManager.GetString("Id1480", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1481() As String
            Get
                Return ResourceManager.GetString("Id1481", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1482() As String
            Get
                Return ResourceManager.GetString("Id1482", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1483() As String
            Get
                Return ResourceManager.GetString("Id1483", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1484() As String
            Get
                Return ResourceManager.GetString("Id1484", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1485() As String
            Get
                Return ResourceManager.GetString("Id1485", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1486() As String
            Get
                Return ResourceManager.GetString("Id1486", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1487() As String
            Get
                Return ResourceManager.GetString("Id1487", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1488() As String
            Get
                Return ResourceManager.GetString("Id1488", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1489() As String
            Get
                Return ResourceManager.GetString("Id1489", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1490() As String
            Get
                Return ResourceManager.GetString("Id1490", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1491() As String
            Get
                Return ResourceManager.GetString("Id1491", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1492() As String
            Get
                Return ResourceManager.GetString("Id1492", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1493() As String
            Get
                Return ResourceManager.GetString("Id1493", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1494() As String
            Get
                Return ResourceManager.GetString("Id1494", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1495() As String
            Get
                Return ResourceManager.GetString("Id1495", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1496() As String
            Get
                Return ResourceManager.GetString("Id1496", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1497() As String
            Get
                Return ResourceManager.GetString("Id1497", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1498() As String
            Get
                Return ResourceManager.GetString("Id1498", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1499() As String
            Get
                Return ResourceManager.GetString("Id1499", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id150() As String
            Get
                Return ResourceManager.GetString("Id150", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1500() As String
            Get
                Return ResourceManager.GetString("Id1500", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id1501() As String
            Get
                Return ResourceManager.GetString("Id1501", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id200() As String
            Get
                Return ResourceManager.GetString("Id200", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id201() As String
            Get
                Return ResourceManager.GetString("Id201", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id202() As String
            Get
                Return ResourceManager.GetString("Id202", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id203() As String
            Get
                Return ResourceManager.GetString("Id203", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id204() As String
            Get
                Return ResourceManager.GetString("Id204", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id205() As String
            Get
                Return ResourceManager.GetString("Id205", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id300() As String
            Get
                Return ResourceManager.GetString("Id300", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id301() As String
            Get
                Return ResourceManager.GetString("Id301", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id302() As String
            Get
                Return ResourceManager.GetString("Id302", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id303() As String
            Get
                Return ResourceManager.GetString("Id303", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id304() As String
            Get
                Return ResourceManager.GetString("Id304", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id305() As String
            Get
                Return ResourceManager.GetString("Id305", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id350() As String
            Get
                Return ResourceManager.GetString("Id350", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id351() As String
            Get
                Return ResourceManager.GetString("Id351", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id352() As String
            Get
                Return ResourceManager.GetString("Id352", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id353() As String
            Get
                Return ResourceManager.GetString("Id353", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id354() As String
            Get
                Return ResourceManager.GetString("Id354", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id355() As String
            Get
                Return ResourceManager.GetString("Id355", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id356() As String
            Get
                Return ResourceManager.GetString("Id356", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id450() As String
            Get
                Return ResourceManager.GetString("Id450", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id451() As String
            Get
                Return ResourceManager.GetString("Id451", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id452() As String
            Get
                Return ResourceManager.GetString("Id452", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id453() As String
            Get
                Return ResourceManager.GetString("Id453", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id454() As String
            Get
                Return ResourceManager.GetString("Id454", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id455() As String
            Get
                Return ResourceManager.GetString("Id455", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id456() As String
            Get
                Return ResourceManager.GetString("Id456", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id457() As String
            Get
                Return ResourceManager.GetString("Id457", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id458() As String
            Get
                Return ResourceManager.GetString("Id458", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id459() As String
            Get
                Return ResourceManager.GetString("Id459", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id500() As String
            Get
                Return ResourceManager.GetString("Id500", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id501() As String
            Get
                Return ResourceManager.GetString("Id501", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id502() As String
            Get
                Return ResourceManager.GetString("Id502", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id503() As String
            Get
                Return ResourceManager.GetString("Id503", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id504() As String
            Get
                Return ResourceManager.GetString("Id504", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Id600() As String
            Get
                Return ResourceManager.GetString("Id600", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Key() As String
            Get
                Return ResourceManager.GetString("Key", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitAbnormalACodes() As String
            Get
                Return ResourceManager.GetString("LitAbnormalACodes", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitAbnormalCCs() As String
            Get
                Return ResourceManager.GetString("LitAbnormalCCs", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitAbnormalCCsAndProjects() As String
            Get
                Return ResourceManager.GetString("LitAbnormalCCsAndProjects", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitAbnormalProjects() As String
            Get
                Return ResourceManager.GetString("LitAbnormalProjects", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAccount() As String
            Get
                Return ResourceManager.GetString("litAccount", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAccountAddress() As String
            Get
                Return ResourceManager.GetString("litAccountAddress", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAccountBalanceCurrency() As String
            Get
                Return ResourceManager.GetString("litAccountBalanceCurrency", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAccountFilters() As String
            Get
                Return ResourceManager.GetString("litAccountFilters", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAccountMasterData() As String
            Get
                Return ResourceManager.GetString("litAccountMasterData", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAccountName() As String
            Get
                Return ResourceManager.GetString("litAccountName", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAccountNumber() As String
            Get
                Return ResourceManager.GetString("litAccountNumber", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAccountRange() As String
            Get
                Return ResourceManager.GetString("litAccountRange", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAccountRanges() As String
            Get
                Return ResourceManager.GetString("litAccountRanges", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAccounts() As String
            Get
                Return ResourceManager.GetString("litAccounts", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAccountStatementUCase() As String
            Get
                Return ResourceManager.GetString("litAccountStatementUCase", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAccountsWithNoCreditType() As String
            Get
                Return ResourceManager.GetString("litAccountsWithNoCreditType", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAccountsWithNoLanguageCode() As String
            Get
                Return ResourceManager.GetString("litAccountsWithNoLanguageCode", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAccruals() As String
            Get
                Return ResourceManager.GetString("litAccruals", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litACode() As String
            Get
                Return ResourceManager.GetString("litACode", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitACodemandatory() As String
            Get
                Return ResourceManager.GetString("LitACodemandatory", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitACodeoptional() As String
            Get
                Return ResourceManager.GetString("LitACodeoptional", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litACodeTitle() As String
            Get
                Return ResourceManager.GetString("litACodeTitle", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitActive() As String
            Get
                Return ResourceManager.GetString("LitActive", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAddColumn() As String
            Get
                Return ResourceManager.GetString("litAddColumn", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAddFixedAssets() As String
            Get
                Return ResourceManager.GetString("litAddFixedAssets", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAdditionalDate() As String
            Get
                Return ResourceManager.GetString("litAdditionalDate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LitAdditions() As String
            Get
                Return ResourceManager.GetString("LitAdditions", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAddress() As String
            Get
                Return ResourceManager.GetString("litAddress", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property litAddressLine() As String
            Get
                Return ResourceManager.GetString("litAddressLine", resourceCulture)
            End Get
        End Property

    End Class
End Namespace
