{
  "DS_Address": "127.0.0.1",
  "CD_Site": "TELTAVAN"
}
