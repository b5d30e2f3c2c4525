[
  {
    "DS_Name": "TELTAVAN (127.0.0.1)",
    "DS_Address": "127.0.0.1",
    "CD_Site": "TELTAVAN",
    "YN_Selected": true
  }
]
